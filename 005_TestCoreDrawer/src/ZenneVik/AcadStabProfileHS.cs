using System;
using System.Drawing;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Interop;

// =========================================================
//          MODULO: DIBUJO PERFIL SOSTENIMIENTOS HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// <para> Clase abstracta para perfiles de sotenimiento. Atributos geométricos, métodos de dibujo y de acceso.
    /// Clasificación en dos tipologías HS terreno tipo I y II.
    /// Considera el uso de un patrón de desarrollo [netTopology] que fija la posiciones geométricas (puntos extremos) de
    /// las diferentes tipologías de perfiles (alma, intradós, contorno y enceramiento) cuyas posiciones son fijas o pueden ser
    /// calculadas de forma paramétrica [x,y] en función de los valores geométricos de entrada como Abóveda, Altura de
    /// piernas, etc.
    /// </para>
    /// </summary>
    public abstract class AcadStabProfileHS : Shape
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        /// <summary>
        /// Obtiene o establece el radio desde la clave
        /// </summary>
        public double Radius { get; set; }

        /// <summary>
        /// Obtiene la longitud (longitud del arco en rad.) de la clave de la corona.
        /// </summary>
        public double RoofLength
        {
            get
            {
                // The cast requires "Roof" to be an arc. The result is a developed length in
                // drawing units, not an angle.
                AcadArcClass roofElement = (AcadArcClass)GetElement("Roof");
                double roofLenght = roofElement.ArcLength;

                return roofLenght;
            }
        }

        /// <summary>
        /// Obtiene o establece el ángulo de la corona de la sección.
        /// </summary>
        public double RoofStabAngle { get; set; }

        /// <summary>
        /// Obtiene o establece la altura de las piernas.
        /// </summary>
        public double WallHeight { get; set; }

        /// <summary>
        /// Obtiene la longitud de la pierna derecha de la sección.
        /// Elementos considerados RoofWallRight y WallRight
        /// </summary>
        public double WallLength
        {
            get
            {
                // Only the right side is measured; the left side is treated as its mirror.
                AcadArcClass roofArcElement = (AcadArcClass)GetElement("RoofWallRight");
                AcadArcClass footerElement = (AcadArcClass)GetElement("WallRight");
                double stabLength = roofArcElement.ArcLength + footerElement.ArcLength;

                return stabLength;
            }
        }
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadStabProfileHS(double radius, double wallHeight, double roofAngle)
        {
            // The fields must be set before InitiliazeGeometry, which reads them. Because that
            // method is virtual, subclass overrides run here, before the subclass constructor
            // bodies.
            Radius = radius;
            WallHeight = wallHeight;
            RoofStabAngle = roofAngle;
            Layer = "HELPER";

            InitiliazeGeometry();
        }
        // Constructor de copia   
        public AcadStabProfileHS(AcadStabProfileHS profile):this(profile.Radius, profile.WallHeight, profile.RoofStabAngle)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Define el trazado de la sección; inserta las diferentes tipologías de lineas y arcos.
        /// </summary>
        protected virtual void InitiliazeGeometry()
        {
            PointF refPoint = InsertionPoint;
            double radius = Radius;

            // The roof arc is centred on the vertical axis. Example: RoofStabAngle 1 rad gives
            // start (π - 1) / 2 ≈ 1.0708 and end ≈ 2.0708.
            double startAngle = (Math.PI - RoofStabAngle) / 2;
            double endAngle = startAngle + RoofStabAngle;

            AcadArcClass roofArcElement = new AcadArcClass(refPoint, radius, startAngle, endAngle);

            PointF center = InsertionPoint;
            double roofWallRightRadius = Radius;
            // The right roof-wall runs from 0 up to the roof start. With the left roof-wall from
            // the roof end to π, the three arcs form the upper half circle with no gaps.
            double roofWallRightInitAngle = 0.0;
            double roofWallRightEndAngle = roofArcElement.StartAngle;

            AcadArcClass roofWallRightElement = new AcadArcClass(center, roofWallRightRadius, roofWallRightInitAngle, roofWallRightEndAngle);

            PointF roofwallLRpoint = InsertionPoint;
            double roofWallLeftRadius = Radius;
            double roofWallLeftStartAngle = roofArcElement.EndAngle;
            // This literal is π to 8 decimals, so the left springing point sits at angle π.
            double roofWallLeftEndAngle = 3.14159265;

            AcadArcClass roofWallLeftElement = new AcadArcClass(roofwallLRpoint, roofWallLeftRadius, roofWallLeftStartAngle, roofWallLeftEndAngle);

            // The right wall is centred on the left springing point with radius 2R, so at angle 0
            // it passes through the right springing point.
            PointF wallRightPoint = roofWallLeftElement.EndPoint;
            double wallRightRadius = 2 * Radius;
            // The wall drops by WallHeight because 2R · sin θ = H. Example: R 5 and H 2 give θ =
            // asin(0.2) ≈ 0.2014 rad. H must not exceed 2R, otherwise Asin returns NaN.
            double thetaAngle = Math.Asin(WallHeight / wallRightRadius);
            double wallrightStartAngle = -thetaAngle;
            double wallRightEndAngle = roofWallRightElement.StartAngle;

            AcadArcClass wallRightElement = new AcadArcClass(wallRightPoint, wallRightRadius, wallrightStartAngle, wallRightEndAngle);

            // The left wall mirrors the right one. It is centred on the right springing point and
            // runs from π to π + θ.
            PointF wallLeftPoint = roofWallRightElement.StartPoint;
            double wallLeftRadius = 2 * Radius;
            double wallLeftStartAngle = roofWallLeftElement.EndAngle;
            double wallLeftEndAngle = Math.PI + Math.Asin(WallHeight / wallLeftRadius);
            
            AcadArcClass wallLeftElement = new AcadArcClass(wallLeftPoint, wallLeftRadius, wallLeftStartAngle, wallLeftEndAngle);

            // These names are the keys read by GetElement in this file and in the anchorage
            // classes, and renaming them breaks those lookups.
            AddGeometry("Roof", roofArcElement);
            AddGeometry("RoofWallRight", roofWallRightElement);
            AddGeometry("RoofWallLeft", roofWallLeftElement);
            AddGeometry("WallRight", wallRightElement);
            AddGeometry("WallLeft", wallLeftElement);
        }
        #endregion
    }

    /// <summary>
    /// Clase para representar el perfil del terreno en función de la tipología de corte tipo
    /// HSI o HSII de ángulo variable.
    /// </summary>
    public class AcadStabProfileHSI : AcadStabProfileHS
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadStabProfileHSI(double radius, double wallHeight, double roofAngle) : base(radius, wallHeight, roofAngle)
        {         
        }

        // Constructor de copia   
        public AcadStabProfileHSI(AcadStabProfileHS profile) : base(profile)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Define el trazado de la sección; inserta las diferentes tipologías de lineas y arcos.
        /// </summary>
        protected override void InitiliazeGeometry()
        {
            // Roof, WallLeft & WallRight
            base.InitiliazeGeometry();

            // The base geometry must exist before this point, because the footer joins the lower
            // ends of the two walls.
            AcadArcClass leftWallElement = (AcadArcClass)GetElement("WallLeft");
            AcadArcClass rightWallElement = (AcadArcClass)GetElement("WallRight");

            PointF startPoint = leftWallElement.EndPoint;
            PointF endPoint = rightWallElement.StartPoint;

            // The footer goes from the left wall end to the right wall start, closing the HSI
            // section with a straight line.
            AcadLineClass footerElement = new AcadLineClass(startPoint, endPoint);

            AddGeometry("Footer", footerElement);
        } 
        #endregion
    }


    internal class AcadStabProfileHSII : AcadStabProfileHS
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadStabProfileHSII(double radiusExc, double wallHeigth, double roofAngle) : base(radiusExc, wallHeigth, roofAngle)
        {   
        }

        // Constructor de copia   
        public AcadStabProfileHSII(AcadStabProfileHS profile) : base(profile)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Define el trazado de la sección; inserta las diferentes tipologías de lineas y arcos.
        /// </summary>
        protected override void InitiliazeGeometry()
        {
            //Insert Roof, WallLeft & WallRight
            base.InitiliazeGeometry();

            AcadArcClass roofElement = (AcadArcClass)GetElement("Roof");
            AcadArcClass wallLeftElement = (AcadArcClass)GetElement("WallLeft");
            AcadArcClass wallRightElement = (AcadArcClass)GetElement("WallRight");

            // The invert centre sits one radius above the roof centre.
            PointF center = roofElement.Center;
            center.Y = center.Y + (float)Radius;
            // The invert angle is measured at the raised centre between the two wall bottoms.
            Dim3PointAngular invertAngle = new Dim3PointAngular(center, wallLeftElement.EndPoint, wallRightElement.StartPoint, roofElement.Center);
            DimLinear radialLinear = new DimLinear(center, wallRightElement.StartPoint);

            // The radius is the distance from the raised centre to a wall bottom, so the invert
            // arc passes through both wall ends.
            double radius = radialLinear.GetMeasurement();
            // The invert is centred on 270°. Example: a 60° span runs from 240° to 300°.
            double startAngle = DrawingUtilities.GrdToRadians(270.0) - invertAngle.GetMeasurement() / 2;
            double endAngle = startAngle + invertAngle.GetMeasurement();

            AcadArcClass invertElement = new AcadArcClass(center, radius, startAngle, endAngle);

            AddGeometry("Invert", invertElement);
        } 
        #endregion
    }
}
