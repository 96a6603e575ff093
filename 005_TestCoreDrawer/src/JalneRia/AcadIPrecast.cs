/*
 * Precast template whose file name and block name are chosen by the caller. One constructor fills
 * the template fields and inserts a new block reference at InsertPoint; the other wraps an
 * existing handle.
 */
using System.Drawing;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia
{
    public class AcadIPrecast : AcadTemplateClass
    {
        #region PARAMETERS

        protected const string TemplateTypeAcDb = "AcDbPrecast";

        #endregion

        public AcadIPrecast(string fileLibrary, string TemplateBlockName, PointF InsertPoint)
        {
            TemplateFileName = fileLibrary;
            this.TemplateBlockName = TemplateBlockName;
            TemplateAcDbType = TemplateTypeAcDb;
            TemplateInsertionPoint = InsertPoint;
            Init_NewInstanceOfTemplate();
        }

        public AcadIPrecast(string handle) : base(handle)
        {
        }
    }
}
