/*
 * Wraps one linked UCS object and adds nothing beyond storing that reference.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadUCSClass:AcadObjectClass
    {
        public AcadUCSClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }
    }
}
