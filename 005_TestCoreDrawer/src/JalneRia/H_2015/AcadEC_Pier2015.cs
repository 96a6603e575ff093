/*
 * Binds a pier table block template to its library file, block name, AcDb type and class name,
 * then fills its attributes from an eInfoPier record. The parameterless constructor sets these
 * four values on the base template. The handle constructor attaches to an existing block and
 * leaves that setup to the base class.
 */
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.JalneRia.H_2015
{
    public class AcadEC_Pier2015 : AcadTemplateClass
    {
        protected const string tempFileLibrary = "COL_INFO_2015_v1";
        protected const string tempBlockName = "EC_PIER2015";
        protected const string tempTypeAcDb = "AcDbTablePier";
        protected const string tempClassName = "AcDbEC_Pier2015";

        public AcadEC_Pier2015()
            : base()
        {
            base.TemplateFileName = tempFileLibrary;
            base.TemplateBlockName = tempBlockName;
            base.TemplateAcDbType = tempTypeAcDb;
            base.TemplateClassName = tempClassName;
        }

        public AcadEC_Pier2015(string handle) : base(handle)
        {
        }

        public void InitTemplateDimensions(bool visible = true)
        {
            // Only sets visibility; no dimensions are computed here.
            base.Visible = visible;
        }

        public void InitTemplateAttributes(eInfoPier Info)
        {
            this.SetBlockAttribute("ID", Info.ID);
            this.SetBlockAttribute("STORY", Info.STORY);
            this.SetBlockAttribute("LEVEL", Info.LEVEL);
            // Tag names do not match field names here: E takes T3_DEPTH and L takes T2_BASE.
            // Renaming a tag in the block means editing this mapping.
            this.SetBlockAttribute("E", Info.T3_DEPTH);
            this.SetBlockAttribute("L", Info.T2_BASE);
            this.SetBlockAttribute("P1", Info.POSITION01);
            this.SetBlockAttribute("P2", Info.POSITION02);
        }
    }

}
