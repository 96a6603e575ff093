/*
 * Typed collection of AcadLayoutClass items, built over the layouts object passed to the
 * constructor.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLayoutsClass : AbstractAcadObjectsClass<AcadLayoutClass>
    {
        public AcadLayoutsClass(object acadRef) : base()
        {
            acadLinkBase = acadRef;
        }
    }
}
