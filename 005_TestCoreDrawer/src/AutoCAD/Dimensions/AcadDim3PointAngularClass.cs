/*
 * Declares a class whose only member is a parameterless constructor.
 */
namespace TestCoreDrawer.AutoCAD.Dimensions
{
    public class AcadDim3PointAngularClass
    {
        public AcadDim3PointAngularClass() { }
    }
}
