/*
 * Declares a class with no members in the Interop namespace.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public class AcadUtilityClass
    {

    }
}
