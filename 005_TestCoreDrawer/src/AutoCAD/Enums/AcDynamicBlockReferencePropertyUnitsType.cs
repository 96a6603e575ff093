/*
 * Lists unit kinds for dynamic block properties, numbered 0 to 3.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcDynamicBlockReferencePropertyUnitsType
    {
        acAngular,
        acArea,
        acDistance,
        acNoUnits
    }
}
