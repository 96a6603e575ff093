using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.JalneRia;

// =========================================================
//      MODULO: DIBUJO DRAINAGE
//          FECHA ÚLTIMA MODIFICACIÓN:
//              15/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase con información de plantilla del dren del sotenimiento en tipología tunel III y abierto (Open)
    /// </summary>
    public class AcadDrainageC : AcadDrainage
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
        public AcadDrainageC(string handle) : base(handle)
        {
        }

        /// <summary>
        /// Inicializa la plantilla; selecciona el netTopology [patrón] inicial
        /// </summary>
        public AcadDrainageC()
        {
            // These three template keys select the "DrainageC" block in the "$HydrTunnel" file.
            // They must be set before Init_NewInstanceOfTemplate, which reads them.
            TemplateAcDbType = "acDbDrainageC";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "DrainageC";

            // The handle constructor skips this and attaches to an entity that already exists in
            // the drawing.
            Init_NewInstanceOfTemplate();
        }
        #endregion

        #region Campos privados
        #endregion
    }
}
