/*
 * Lists hatch styles with implicit values Ignore 0, Normal 1 and Outer 2.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcHatchStyle
    {
        acHatchStyleIgnore,
        acHatchStyleNormal,
        acHatchStyleOuter
    }
}
