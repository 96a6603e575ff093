/*
 * Numbers CustomDefined 0, Predefined 1 and UserDefined 2, which is the reverse of
 * HatchPatternType at the ends.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcPatternType
    {
        acHatchPatternTypeCustomDefined,
        acHatchPatternTypePredefined,
        acHatchPatternTypeUserDefined
    }
}
