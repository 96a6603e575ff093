/*
 * Lists text alignments with implicit values 0 to 14 in declaration order. Inserting a member
 * would renumber every member after it.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcAlignment
    {
        acAlignmentAligned,
        acAlignmentBottomCenter,
        acAlignmentBottomLeft,
        acAlignmentBottomRight,
        acAlignmentCenter,
        acAlignmentFit,
        acAlignmentLeft,
        acAlignmentMiddle,
        acAlignmentMiddleCenter,
        acAlignmentMiddleLeft,
        acAlignmentMiddleRight,
        acAlignmentRight,
        acAlignmentTopCenter,
        acAlignmentTopLeft,
        acAlignmentTopRight
    }
}
