namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public class AcadAnchorGeo : AcadAnchor
    {
        #region PARAMETERS

        /// <summary>
        /// Private and never assigned to TemplateBlockName.
        /// </summary>
        private const string tempBlockName = "$ANCHOR_GEO";
        private const string tempClassName = "AcadAnchorGeo";

        #endregion

        /// <summary>
        /// CONSTRUCTORS;
        /// </summary>
        public AcadAnchorGeo()
        {

        }

        /// <summary>
        /// The point is passed on, but the base constructor drops it.
        /// </summary>
        public AcadAnchorGeo(System.Drawing.PointF InsertionPoint) : base(InsertionPoint)
        {

        }

        public AcadAnchorGeo(string handle) : base(handle)
        {
        }

    }
}
