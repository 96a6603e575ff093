/*
 * Anchor template for the "$ANCHOR_GEO" block. Its BlockNameOfTemplate override names what the
 * inherited constructors insert, and the handle constructor only wraps an existing reference.
 */
namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public class AcadAnchorGeo : AcadAnchor
    {
        #region PARAMETERS

        private const string tempBlockName = "$ANCHOR_GEO";
        protected override string BlockNameOfTemplate => tempBlockName;
        private const string tempClassName = "AcadAnchorGeo";

        #endregion

        /// <summary>
        /// CONSTRUCTORS;
        /// </summary>
        public AcadAnchorGeo()
        {

        }

        public AcadAnchorGeo(System.Drawing.PointF InsertionPoint) : base(InsertionPoint)
        {

        }

        public AcadAnchorGeo(string handle) : base(handle)
        {
        }

    }
}
