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
    /// Clase con información de plantilla para drenaje en la tipología de sostenimiento HS
    /// </summary>
    public class AcadDrainageHS : AcadDrainage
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
        public AcadDrainageHS(string handle) : base(handle)
        {
        }

        /// <summary>
        /// Inicializa la plantilla; selecciona el netTopology [patrón] inicial
        /// </summary>
        public AcadDrainageHS()
        {
            // Type, file and block name must be assigned before Init_NewInstanceOfTemplate. This
            // class differs from DrainageC only in the block and type names.
            TemplateAcDbType = "acDbDrainageHS";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "DrainageHS";

            // The handle constructor does not run this and binds to an existing entity instead.
            Init_NewInstanceOfTemplate();
        }
        #endregion

        #region Campos privados
        #endregion
    }
}
