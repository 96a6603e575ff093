/*
 * Gives each non-default loop type a distinct power of two, so combined values stay separable, for
 * example External and Polyline together make 3.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum HatchLoopType
    {
        HatchLoopTypeDefault = 0,
        HatchLoopTypeExternal = 1,
        HatchLoopTypePolyline = 2,
        HatchLoopTypeDerived = 4,
        HatchLoopTypeTextBox = 8,
    }
}
