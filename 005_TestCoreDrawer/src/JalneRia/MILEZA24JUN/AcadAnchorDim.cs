namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public class AcadAnchorDim : AcadAnchor
    {
        #region PARAMETERS

        /// <summary>
        /// Private and never assigned to TemplateBlockName.
        /// </summary>
        private const string tempBlockName = "$ANCHOR_DIM";
        private const string tempClassName = "AcadAnchorDim";

        #endregion

        /// <summary>
        /// CONSTRUCTORS:
        /// </summary>
        public AcadAnchorDim()
        {
        }

        /// <summary>
        /// The point is passed on, but the base constructor drops it.
        /// </summary>
        public AcadAnchorDim(System.Drawing.PointF InsertionPoint) : base(InsertionPoint)
        {

        }

        public AcadAnchorDim(string handle) : base(handle)
        {
        }
    }
}
