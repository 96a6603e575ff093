/*
 * Keeps the object passed to its constructor and creates named entries by calling that object's
 * Add member, wrapping each result.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public class AcadSelectionsSetClass : AbstractAcadObjectsClass<AcadSelectionSetClass>
    {
        public AcadSelectionsSetClass(object acadRef)
        {
            this.acadLinkBase = acadRef;
        }

        public virtual AcadSelectionSetClass Add1_1(string Name)
        {
            // Add is resolved at runtime through dynamic, so the compiler never checks it.
            return new AcadSelectionSetClass(((dynamic)acadLinkBase).Add(Name));
        }
    }
}
