/*
 * Text style collection over the generic base; the constructor only records the linked object.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadTextStylesClass : AbstractAcadObjectsClass<AcadTextStyleClass>
    {
        public AcadTextStylesClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }
    }
}
