/*
 * Lists vertical alignments from Baseline at 0 to Top at 3.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcVerticalAlignment
    {
        acVerticalAlignmentBaseline,
        acVerticalAlignmentBottom,
        acVerticalAlignmentMiddle,
        acVerticalAlignmentTop
    }
}
