/*
 * Five alignment choices; Middle is first, so the default value is Middle.
 */
namespace TestCoreDrawer.ZenneVik
{
    public enum AcadAnchorAlignation
    {
        Middle, Left, Right, Start, End
    }
}
