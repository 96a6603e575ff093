/*
 * Lists horizontal text alignments with implicit values 0 to 5, running from Aligned to Right.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcHorizontalAlignment
    {
        acHorizontalAlignmentAligned,
        acHorizontalAlignmentCenter,
        acHorizontalAlignmentFit,
        acHorizontalAlignmentLeft,
        acHorizontalAlignmentMiddle,
        acHorizontalAlignmentRight
    }
}
