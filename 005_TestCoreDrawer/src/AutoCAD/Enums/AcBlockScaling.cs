/*
 * Offers two block scaling modes, acAny as 0 and acUniform as 1.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcBlockScaling
    {
        acAny,
        acUniform
    }
}
