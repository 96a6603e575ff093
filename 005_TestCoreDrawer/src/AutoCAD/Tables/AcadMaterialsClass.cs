/*
 * Material collection; the generic base holds the behaviour, and this class only stores the linked
 * object.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadMaterialsClass : AbstractAcadObjectsClass<AcadMaterialClass>
    {
        public AcadMaterialsClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }
    }
}
