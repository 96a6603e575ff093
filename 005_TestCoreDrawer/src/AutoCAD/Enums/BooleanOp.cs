/*
 * Uses long as its underlying type, so the values 0, 1 and 2 convert to Int64 rather than int.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum BooleanOp : long
    {
        acUnion = 0L,
        acIntersection = 1L,
        acSubstraction = 2L
    }
}
