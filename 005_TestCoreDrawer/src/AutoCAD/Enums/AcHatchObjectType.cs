/*
 * Separates gradient objects, which are 0, from hatch objects, which are 1.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcHatchObjectType
    {
        acGradientObject,
        acHatchObject
    }
}
