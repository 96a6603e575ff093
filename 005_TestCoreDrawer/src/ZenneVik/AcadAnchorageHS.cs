using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;

// =========================================================
//          MODULO: DIBUJO ANCLAJES SOSTENIMIENTOS HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// <para> Clase abstracta para la creación de la documentación gráfica de anclajes en sotenimientos en HS.
    /// Bajo el método de los pernos de anclaje (RockBolts), se ha agrupado por tipologías, ubicación y 
    /// aligación de los pernos.
    /// </para>
    /// De este modo se clasifica asi en cuatro grupos en función de la tipogía de corte del terreno HSI o HSII
    /// y si el sotenimiento abarca además de la clave la zona "piernas o wale" (roofs and walls).
    /// </summary>
    public abstract class AcadAnchorageHS
    {
        #region Nested classes
        #endregion
        
        #region Campos de clase
        /// <summary>
        /// Each subclass rebuilds the support profile from the input profile. The base constructor
        /// calls this, so it runs before any derived constructor body and can rely only on
        /// BoltRoofInfo and InsertPoint being set.
        /// </summary>
        protected abstract void SetStabilisationProfile(AcadStabProfileHS stabProfile);
        #endregion

        #region Propiedades de clase
        public PointF InsertPoint { get; set; }
        public string Layer { get; set; }
        public AcadStabProfileHS StabilisationProfile { get; protected set; }
        public Dictionary<string,AcadRockBoltAnchorage> BoltAnchorage { get; protected set; }       
        public AcadBoltInfo BoltRoofInfo { get; set; }
        public AcadBoltInfo BoltWallInfo { get; set; }

        #endregion

        #region Constructor/ destructor

        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Inicializa la clase con la información de la geometría del sotenimiento, la información de los pernos
        /// para el anclaje, de los cuales solo se utiliza la del perno RockBolt que se ancla desde la clave ya que el
        /// resto actua del mismo modo.
        /// </summary>
        /// <param name="excProfile"></param>
        /// <param name="boltRoofInfo"></param>
        public AcadAnchorageHS(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo)
        {
            // This must be created first because every Set*Anchorage method adds into it. Keys are
            // fixed, so running a setter twice makes Dictionary.Add throw on the duplicate key.
            BoltAnchorage = new Dictionary<string, AcadRockBoltAnchorage>();

            InsertPoint = excProfile.InsertionPoint;
            // BoltRoofInfo must be assigned before SetStabilisationProfile, because the HSI and
            // HSII overrides read it to size the roof arc.
            BoltRoofInfo = boltRoofInfo;

            // From here on StabilisationProfile is the rebuilt profile, not excProfile, and every
            // anchorage below takes its elements from it.
            SetStabilisationProfile(excProfile);

            // The roof anchorage is always created, so the "AnchorageRoof" key is present for
            // InsertAnchorageAnnotations.
            SetRoofAnchorage();
        }

        /// <summary>
        /// Inicializa la clase con la información de la geometría del sotenimiento, la información de los pernos
        /// para el anclaje de la clave y de las piernas (walls).
        /// </summary>
        /// <param name="excProfile"></param>
        /// <param name="boltRoofInfo"></param>
        /// <param name="boltWallInfo"></param>
        public AcadAnchorageHS(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo, AcadBoltInfo boltWallInfo):this(excProfile,boltRoofInfo)
        {
            // BoltWallInfo has to be set before the wall setters, which pass it on to each
            // anchorage. With the two-argument constructor it keeps its struct default, so NoBolts
            // is 0.
            BoltWallInfo = boltWallInfo;

            SetWallLeftAnchorage();
            SetWallRightAnchorage();
        }

        /// <summary>
        /// Establece el anclaje para el elemento RoofStab (clave del sostenimiento) en su "InsertionPoint".
        /// La información del perno se pasa a la clase como argumento de entrada (BoltRoofInfo).
        /// </summary>
        protected virtual void SetRoofAnchorage()
        {
            // "Roof" is the name registered by AcadStabProfileHS.InitiliazeGeometry, and the
            // lookup depends on that spelling.
            AcadEntityClass roofElement = StabilisationProfile.GetElement("Roof");
            List<AcadEntityClass> stabElements = new List<AcadEntityClass>();
            stabElements.Add(roofElement);

            // Start alignment lays the bolts counter-clockwise from the start of the roof arc.
            AcadRockBoltAnchorage boltsAnchorage = new AcadRockBoltAnchorage(stabElements, BoltRoofInfo, AcadAnchorAlignation.Start);
            BoltAnchorage.Add("AnchorageRoof", boltsAnchorage);
        }

        /// <summary>
        /// Establece el anclaje de los acoples de la pierna derecha.
        /// </summary>
        protected virtual void SetWallRightAnchorage()
        {
            AcadEntityClass roofWallElement = StabilisationProfile.GetElement("RoofWallRight");
            AcadEntityClass wallElement = StabilisationProfile.GetElement("WallRight");

            // The list is given as wall then roof-wall. End alignment reverses it in the
            // AcadRockBoltAnchorage constructor, so the bolts run clockwise from the roof-wall
            // side.
            List<AcadEntityClass> stabElements = new List<AcadEntityClass>();
            stabElements.Add(wallElement);
            stabElements.Add(roofWallElement);

            AcadRockBoltAnchorage boltsAnchorage = new AcadRockBoltAnchorage(stabElements, BoltWallInfo, AcadAnchorAlignation.End);
            BoltAnchorage.Add("AnchorageWallRight", boltsAnchorage);
        }

        /// <summary>
        /// Establece el anclaje de los acoples de la pierna izquierda.
        /// </summary>
        protected virtual void SetWallLeftAnchorage()
        {
            AcadEntityClass roofWallElement = StabilisationProfile.GetElement("RoofWallLeft");
            AcadEntityClass wallElement = StabilisationProfile.GetElement("WallLeft");

            // Roof-wall then wall with Start alignment, so the bolts run counter-clockwise from
            // the roof side downwards, mirroring the right wall.
            List<AcadEntityClass> stabElements = new List<AcadEntityClass>();
            stabElements.Add(roofWallElement);
            stabElements.Add(wallElement);

            AcadRockBoltAnchorage boltsAnchorage = new AcadRockBoltAnchorage(stabElements, BoltWallInfo, AcadAnchorAlignation.Start);
            BoltAnchorage.Add("AnchorageWallLeft", boltsAnchorage);
        }

        /// <summary>
        /// Prepara la anotación con información de los anclajes de los
        /// pernos; datos como el número de pernos; longitud, etc.
        /// </summary>
        protected virtual void InsertAnchorageAnnotations()
        {
            AcadRockBoltAnchorage boltsAnchorageRoof = BoltAnchorage["AnchorageRoof"];
            // This reads the first bolt line of the roof. AnchorageElements is only filled by
            // AcadRockBoltAnchorage.InsertToModel, so this method must run after insertion.
            AcadLineClass boltElement = new AcadLineClass(boltsAnchorageRoof.AnchorageElements[0].Handle);

            PointF refPoint = boltElement.EndPoint;
            PointF annotPoint = refPoint;
            // The annotation leader goes from the bolt end to a point 50 cm right and 1.25 m up.
            annotPoint.X += (float)(50 * Units.cm);
            annotPoint.Y += (float)(1.25 * Units.mt);

            PointF[] refPoints = new PointF[] { refPoint, annotPoint };
            // Número de pernos
            int noBolts = 0;
            // A zero wall count means the two-argument constructor was used, so only the roof
            // bolts are counted.
            if (BoltWallInfo.NoBolts == 0)
            {
                noBolts = boltsAnchorageRoof.BoltInfo.NoBolts;
            }
            else
            {
                AcadRockBoltAnchorage boltsAnchorageWall = BoltAnchorage["AnchorageWallRight"];
                // The walls are symmetric, so the right-wall count is doubled for both sides.
                // Example: 7 roof bolts and 4 per wall give 15.
                noBolts = boltsAnchorageRoof.BoltInfo.NoBolts + boltsAnchorageWall.BoltInfo.NoBolts*2;
            }

            // The length is converted to metres. Example: a Length equal to 4 * Units.mt prints "L
            // = 4.00 m.".
            string text = string.Format("{0} pernos de anclaje \nL = {1:0.00} m.", noBolts, BoltRoofInfo.Length/Units.mt);
        }

        /// <summary>
        /// Inserta en el modelo los anclajes de pernos y prepara sus anotaciones.
        /// </summary>
        public virtual void InsertToModel()
        {            
            // The layer is copied onto each anchorage before it draws, because the bolt lines take
            // their layer from it.
            foreach (AcadRockBoltAnchorage boltAnchorage in BoltAnchorage.Values)
            {
                boltAnchorage.Layer = Layer;
                boltAnchorage.InsertToModel();
            } 

            // This runs last because the annotation reads the bolt lines created by the loop.
            InsertAnchorageAnnotations();            
        }
        #endregion
    }


}
