/*
 * Numbers UserDefined 0, Predefined 1 and CustomDefined 2, so casting from AcPatternType by value
 * swaps the two ends.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum HatchPatternType
    {
        HatchPatternTypeUserDefined = 0,
        HatchPatternTypePredefined = 1,
        HatchPatternTypeCustomDefined = 2
    }
}
