/*
 * Lists colour methods with implicit values 0 to 4 in declaration order.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcColorMethod
    {
        acColorMethodByACI,
        acColorMethodByBlock,
        acColorMethodByLayer,
        acColorMethodByRGB,
        acColorMethodForeground
    }
}
