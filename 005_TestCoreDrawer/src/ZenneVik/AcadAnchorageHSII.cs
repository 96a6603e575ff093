using System.Collections.Generic;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;

// =========================================================
//          MODULO: DIBUJO ANCLAJES SOSTENIMIENTO HSII
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase para la documentación gráfica de anclajes en sostenimientos en HSII. Bajo el método de los pernos de 
    /// anclaje (RockBolts), se ha agrupado por tipologías, ubicación y aligación de los pernos para desarrollar los dibujos.
    /// </summary>
    public class AcadAnchorageHSII :  AcadAnchorageHS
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
        public AcadAnchorageHSII(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo) : base(excProfile, boltRoofInfo)
        {
        }

        /// <summary>
        /// Inicializa la clase con la información de la geometría del sotenimiento, la información de los pernos
        /// para el anclaje de la clave y de las piernas (walls).
        /// </summary>
        /// <param name="excProfile"></param>
        /// <param name="boltRoofInfo"></param>
        /// <param name="boltWallInfo"></param>
        public AcadAnchorageHSII(AcadStabProfileHS excProfile, AcadBoltInfo boltRoofInfo, AcadBoltInfo boltWallInfo) : base(excProfile, boltRoofInfo, boltWallInfo)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// This follows the same rule as HSI: the roof arc of the rebuilt profile spans (NoBolts -
        /// 1) * Separation / radius, taken from the input roof arc.
        /// </summary>
        protected override void SetStabilisationProfile(AcadStabProfileHS stabProfile)
        {
            AcadArcClass roofElement = (AcadArcClass)stabProfile.GetElement("Roof");
            AcadStabArcAnchorInfo anchorInfo = new AcadStabArcAnchorInfo(roofElement.Radius, stabProfile.RoofLength, BoltRoofInfo);
            // The HSII profile also adds the "Invert" arc, which SetAnchorageInvert reads.
            AcadStabProfileHSII profile = new AcadStabProfileHSII(stabProfile.Radius, stabProfile.WallHeight, anchorInfo.InnerAngle);

            StabilisationProfile = profile;
        }

        /// <summary>
        /// The invert uses the wall bolt data with End alignment, so its bolts are laid clockwise
        /// from the end of the invert arc.
        /// </summary>
        private void SetAnchorageInvert()
        {
            AcadEntityClass invertElement = StabilisationProfile.GetElement("Invert");

            List<AcadEntityClass> stabElements = new List<AcadEntityClass>();
            stabElements.Add(invertElement);

            AcadRockBoltAnchorage boltsAnchorage = new AcadRockBoltAnchorage(stabElements, BoltWallInfo, AcadAnchorAlignation.End);
            // The "AnchorageInvert" key must be unique in BoltAnchorage. A second call throws.
            BoltAnchorage.Add("AnchorageInvert", boltsAnchorage);
        }
        #endregion
    }
}
