using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Tables;

// =========================================================
//          MODULO: DIBUJO ANCLAJES SOSTENIMIENTO HSI
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase para la documentación gráfica de anclajes en sostenimientos en HSI. Bajo el método de los pernos de 
    /// anclaje (RockBolts), se ha agrupado por tipologías, ubicación y aligación de los pernos para desarrollar los dibujos.
    /// </summary>
    public class AcadAnchorageHSI : AcadAnchorageHS
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase con la información de la geometría del sotenimiento, la información de los pernos
        /// para el anclaje, de los cuales solo se utiliza la del perno RockBolt que se ancla desde la clave ya que el
        /// resto actua del mismo modo.
        /// </summary>
        /// <param name="excProfile"></param>
        /// <param name="boltRoofInfo"></param>
        public AcadAnchorageHSI(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo) : base(excProfile, boltRoofInfo)
        {
        }

        /// <summary>
        /// Inicializa la clase con la información de la geometría del sotenimiento, la información de los pernos
        /// para el anclaje de la clave y de las piernas (walls).
        /// </summary>
        /// <param name="excProfile"></param>
        /// <param name="boltRoofInfo"></param>
        /// <param name="boltWallInfo"></param>
        public AcadAnchorageHSI(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo, AcadBoltInfo boltWallInfo) : base(excProfile, boltRoofInfo, boltWallInfo)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// The new roof angle equals the angle spanned by the roof bolts: InnerAngle = (NoBolts -
        /// 1) * Separation / radius. Example: 5 bolts at 1.5 on radius 6 give 6 / 6 = 1 rad, so the
        /// rebuilt roof arc covers exactly the bolt fan.
        /// </summary>
        protected override void SetStabilisationProfile(AcadStabProfileHS stabProfile)
        {
            // The cast requires the "Roof" element of the input profile to be an arc.
            AcadArcClass roofElement = (AcadArcClass)stabProfile.GetElement("Roof");
            AcadStabArcAnchorInfo anchorInfo = new AcadStabArcAnchorInfo(roofElement.Radius, stabProfile.RoofLength, BoltRoofInfo);
            // Radius and WallHeight come from the input profile, and only the roof angle changes.
            AcadStabProfileHSI profile = new AcadStabProfileHSI(stabProfile.Radius, stabProfile.WallHeight, anchorInfo.InnerAngle);

            StabilisationProfile = profile;
        }
        #endregion
    }
}
