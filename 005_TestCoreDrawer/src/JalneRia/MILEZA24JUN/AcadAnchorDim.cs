/*
 * Anchor template for the "$ANCHOR_DIM" block. The inherited MILEZA24JUN_A constructors insert the
 * block named by its BlockNameOfTemplate override; the handle constructor wraps an existing
 * reference instead.
 */
namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public class AcadAnchorDim : AcadAnchor
    {
        #region PARAMETERS

        private const string tempBlockName = "$ANCHOR_DIM";
        protected override string BlockNameOfTemplate => tempBlockName;
        private const string tempClassName = "AcadAnchorDim";

        #endregion

        /// <summary>
        /// CONSTRUCTORS:
        /// </summary>
        public AcadAnchorDim()
        {
        }

        public AcadAnchorDim(System.Drawing.PointF InsertionPoint) : base(InsertionPoint)
        {

        }

        public AcadAnchorDim(string handle) : base(handle)
        {
        }
    }
}
