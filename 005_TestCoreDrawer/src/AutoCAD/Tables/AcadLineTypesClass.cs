using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLineTypesClass : AbstractAcadObjectsClass<AcadLineTypeClass>
    {
        public AcadLineTypesClass(object acadRef) : base()
        {
            acadLinkBase = acadRef;
        }

        /// <summary>
        /// The line type is loaded from the given line-type file.
        /// </summary>
        public void Load(string name, string file)
        {
            acadLinkBase.Load(name, file);
        }
    }
}
