namespace TestCoreDrawer.JalneRia
{
    /// <summary>
    /// Cut-line template from the "$CUTLINE" block of MILEZA24JUN_A.
    /// </summary>
    public class AcadAxisCutLine : AcadTemplateClass
    {
        #region PARAMETERS
        protected const string tempFileLibrary = "MILEZA24JUN_A";
        protected const string tempBlockName = "$CUTLINE";
        protected const string tempTypeAcDb = "AcDbAxisCutLine";
        protected const string tempClassName = "AcadAxisCutLine";
        #endregion

        /// <summary>
        /// Sets the block names before the insert, which needs them; TemplateInsertionPoint is left
        /// at the origin.
        /// </summary>
        public AcadAxisCutLine()
        {
            TemplateClassName = tempClassName;
            TemplateBlockName = tempBlockName;
            TemplateFileName = tempFileLibrary;
            TemplateAcDbType = tempTypeAcDb;
            // Se inserta una instancia del template inmediatamente
            Init_NewInstanceOfTemplate();
        }

        public AcadAxisCutLine(string handle) : base(handle)
        {
        }

        /// <summary>
        /// Establece las propiedades dinámicas del eje de corte.
        /// </summary>
        public void InitTemplateDimensions(bool visible = true)
        {
            // Fixed values: Z_INDEX 1 and Size "Small", whatever the caller needs.
            SetBlockVariable("Z_INDEX", 1);
            SetBlockVariable("Size", "Small");
            this.Visible = visible;
        }

        /// <summary>
        /// Establece el atributo de identificación del eje de corte.
        /// </summary>
        public void InitTemplateAttributes(string id, bool visible = true)
        {
            SetBlockAttribute("ID", id);
            this.Visible = visible;
        }
    }
}
