/*
 * UCS collection over the generic base; the constructor only records the linked object.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadUCSsClass:AbstractAcadObjectsClass<AcadUCSClass>
    {
        public AcadUCSsClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }
    }
}
