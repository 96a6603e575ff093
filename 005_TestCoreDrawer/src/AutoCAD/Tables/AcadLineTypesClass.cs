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
        /// The line type is always loaded from the standard metric line-type file, acadiso.lin.
        /// </summary>
        public void Load(string name, string file)
        {
            acadLinkBase.Load(name, "acadiso.lin");
        }
    }
}
