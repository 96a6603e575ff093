/*
 * Lists hatch loop types with implicit values 0 to 4. Beyond Default these differ from
 * HatchLoopType, where External is 1 rather than 2.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcLoopType
    {
        HatchLoopTypeDefault,
        HatchLoopTypeDerived,
        HatchLoopTypeExternal,
        HatchLoopTypePolyline,
        HatchLoopTypeTextBox
    }
}
