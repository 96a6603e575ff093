/*
 * Declares a class whose only member is a parameterless constructor.
 */
namespace TestCoreDrawer.AutoCAD.Dimensions
{
    public class AcadDimensionClass
    {
        public AcadDimensionClass() { }
    }
}
