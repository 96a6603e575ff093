/*
 * Base for templates from the MILEZA24JUN_A library. The parameterless and point constructors set
 * the template fields and at once insert a new block reference of BlockNameOfTemplate. The handle
 * constructor only wraps an existing reference and reads its data.
 */
namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public abstract class AcadTemplates_MILEZA24JUN_A : AcadTemplateClass
    {
        #region PARAMETERS
        protected const string tempFileLibrary = "MILEZA24JUN_A";
        protected const string tempTypeAcDb = "AcDbAcadTemplates_MILEZA24JUN_A";
        /// <summary>
        /// The block name is the empty string; derived templates give theirs through
        /// BlockNameOfTemplate, the one these constructors insert.
        /// </summary>
        protected const string tempBlockName = "";
        protected const string tempClassName = "";
        protected virtual string BlockNameOfTemplate => tempBlockName;
        #endregion


        /// <summary>
        /// TemplateInsertionPoint keeps its default value, so the block is inserted at the origin.
        /// </summary>
        public AcadTemplates_MILEZA24JUN_A()
        {
            TemplateFileName = tempFileLibrary;
            // This is a virtual read during construction; overrides that return constants, as in
            // the anchor classes, already give their name here.
            TemplateBlockName = BlockNameOfTemplate;
            TemplateAcDbType = tempTypeAcDb;
            TemplateClassName = tempClassName;
            Init_NewInstanceOfTemplate();
        }

        public AcadTemplates_MILEZA24JUN_A(System.Drawing.PointF InsertionPoint)
        {
            TemplateFileName = tempFileLibrary;
            TemplateBlockName = BlockNameOfTemplate;
            TemplateAcDbType = tempTypeAcDb;
            TemplateClassName = tempClassName;
            this.TemplateInsertionPoint = InsertionPoint;
            // Se inserta una instancia del template inmediatamente
            Init_NewInstanceOfTemplate();
        }


        public AcadTemplates_MILEZA24JUN_A(string handle) : base(handle)
        {
        }
    }
}
