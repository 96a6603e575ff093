using System;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Interop;

// =========================================================
//          MODULO: REPRESENTACIÓN ANCLAJE SOSTENIMIENTO HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase con información geométrica para los perfiles de anclaje para el sotenimiento en HS;
    /// Usa el método de los pernos de anclaje; calculo del número de pernos - núcleo inactivo
    /// </summary>
    public struct AcadBoltInfo
    {
        #region Nested classes
        #endregion

        #region Propiedades
        /// <summary>
        /// Obtiene o establece el número de pernos
        /// </summary>
        public int NoBolts { get; set; }

        /// <summary>
        /// Obtiene o establece la separación entre los pernos
        /// </summary>
        public double Separation { get; set; }

        /// <summary>
        /// Obtiene o establece la longitud de los pernos - núcleo activo
        /// </summary>
        public double Length { get; set; }
        #endregion
    }

    /// <summary>
    /// Clase con información geométrica para los perfiles de anclaje con los pernos para el sotenimiento en HS;
    /// Usa el método de los pernos de anclaje; calculo del número de pernos - núcleo inactivo
    /// </summary>
    public class AcadStabAnchorInfo
    {
        #region Nested classes
        #endregion

        #region Campos
        #endregion

        #region Propiedades
        /// <summary>
        /// Obtiene o establece la información del perno de anclaje [no. pernos / separación / longitud total]
        /// </summary>
        public AcadBoltInfo BoltInfo
        {
            // AcadBoltInfo is a struct, so reading this property returns a copy. Setting fields on
            // that copy leaves the stored value unchanged.
            get;
            set;
        }

        /// <summary>
        /// Obtiene o establece la longitud del elemento estabilizador sobre el que se determina la información
        /// de colocación de los pernos.
        /// </summary>
        public double StabLength
        {
            get;
            set;
        }

        /// <summary>
        /// Obtiene la longitud del arco que conforma el área de núcleo activo del perno
        /// </summary>
        public double InnerSegment
        {
            get
            {
                // This is the length covered from the first bolt to the last. Example: 5 bolts at
                // 1.5 give 6. With 0 bolts it is negative.
                return (BoltInfo.NoBolts - 1) * BoltInfo.Separation;
            }
        }

        /// <summary>
        /// Obtiene la longitud del arco que conforma el área de núcleo inactivo del perno
        /// </summary>
        public double OuterSegment
        {
            get
            {
                // This is the remainder of the element beyond the last bolt. Example: length 7
                // with InnerSegment 6 gives 1.
                return StabLength - InnerSegment;
            }
        }
        #endregion
        
        #region  Constructor/ destructor
        /// <summary>
        /// Inicializa la clase con la longitud desarrollada del elemento estabilizador y la información
        /// de los pernos.
        /// </summary>
        public AcadStabAnchorInfo(double stabElemLength, AcadBoltInfo boltInfo)
        {
            StabLength = stabElemLength;
            BoltInfo = boltInfo;
        }
        #endregion

        #region Métodos
        ///<summary>
        /// Calcula el número de pernos a aplicar en una longitud específica dada una separación de pernos.
        ///</summary>
        ///<param name="stabElemLength"></param>
        ///<param name="boltSeparation"></param>
        ///<returns></returns>
        public static int GetNoBolts(double stabElemLength, double boltSeparation)
        {
            // The count is bolts at both ends of the span: floor(L / s) + 1. ZERO_RELATIVO keeps
            // 5.9999 / 1.5 from dropping a bolt. Example: 6 / 1.5 gives 4 + 1 = 5.
            // Convert.ToUInt16 throws OverflowException on a negative result, on more than 65535
            // bolts, or on an infinite result when the separation is 0.
            int noBolts = Convert.ToUInt16(Math.Truncate(stabElemLength / boltSeparation + DrawingUtilities.ZERO_RELATIVO + 1));
            
            return noBolts;
        }
        #endregion
    }

    /// <summary>
    /// Clase con información geométrica para los perfiles de anclaje para el sotenimiento en HS...en planta
    /// </summary>
    public class AcadStabArcAnchorInfo:AcadStabAnchorInfo
    {
        #region Nested classes
        #endregion

        #region Campos privados
        #endregion

        #region Propiedades privadas
        /// <summary>
        /// Obtiene el angulo entre los pernos consecutivos
        /// </summary>
        public double BoltAngle { get; private set; }
        /// <summary>
        /// Obtiene el angulo del tramo del arco descubierto
        /// </summary>
        public double InnerAngle { get; private set; }
        /// <summary>
        /// Obtiene el angulo del tramo del arco cubierto
        /// </summary>
        public double OuterAngle { get; private set; }
        #endregion
        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase con el radio y la longitud desarrollada del elemento estabilizador y la información
        /// de los pernos; calcula los ángulos correspondientes sobre el arco.
        /// </summary>
        public AcadStabArcAnchorInfo(double radius, double stabLength, AcadBoltInfo boltInfo) : base(stabLength, boltInfo)
        {
            // Arc lengths are turned into angles by dividing by the radius. Example: 1.5 on radius
            // 6 gives 0.25 rad.
            BoltAngle = boltInfo.Separation / radius;
            InnerAngle = InnerSegment / radius;
            OuterAngle = OuterSegment / radius;
        }
        #endregion
    }
}
