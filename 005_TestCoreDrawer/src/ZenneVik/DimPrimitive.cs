/*
 * Base for dimension primitives that sets default layer and style names. GetMeasurement and
 * InsertToModel both find the AutoCAD entity through AcadHandle, so a derived constructor must
 * have created it first.
 */
namespace TestCoreDrawer.ZenneVik
{
    public class DimPrimitive: Primitive
    {
        #region Properties
        public string StyleName { get; set; }
        #endregion Properties

        #region Constructor
        public DimPrimitive()
        {
            // Runs before any derived constructor, whose CreateGeometry places the entity on
            // HELPER directly.
            this.Layer = "DIMENSIONS";
            this.StyleName = "ST 1-1";
        }
        #endregion Constructor
        #region Methods
        public double GetMeasurement()
        {
            dynamic dimension = AcadApplication.ActiveDocument.HandleToObject(AcadHandle);

            return dimension.Measurement;
        }
        #endregion Methods

        #region Virtual members
        public override void InsertToModel()
        {
            base.InsertToModel();
            dynamic dimension = AcadApplication.ActiveDocument.HandleToObject(AcadHandle);

            dimension.StyleName = StyleName;
        }
        #endregion Virtual members
    }
}
