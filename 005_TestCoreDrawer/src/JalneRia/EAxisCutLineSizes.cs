/*
 * Three sizes; default(eAxisCutLineSizes) is Small, whose value is 0.
 */
namespace TestCoreDrawer.JalneRia
{
    public enum eAxisCutLineSizes
    {
        Small, Medium, Large
    }
}
