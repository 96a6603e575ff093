/*
 * Has the same names and values as AcBlockScaling, acAny 0 and acUniform 1.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcInsertUnits1
    {
        acAny,
        acUniform
    }
}
