/*
 * Three kinds; AcPrimitive is first, so default values equal AcPrimitive.
 */
namespace TestCoreDrawer.ZenneVik
{
    public enum PrimitiveType
    {
        AcPrimitive, AcLine, AcArc
    }
}
