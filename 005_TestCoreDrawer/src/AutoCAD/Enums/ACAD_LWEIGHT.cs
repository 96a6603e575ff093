/*
 * Lists lineweights whose numeric value matches the digits in each name, for example acLnWt025 is
 * 25. The ByLayer, ByBlock and default options use -1, -2 and -3.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    /// <summary>
    /// Declaration order does not follow value order, since -3 sits between -1 and -2 and acLnWt018
    /// comes after 158, so do not rely on member position.
    /// </summary>
    public enum ACAD_LWEIGHT
    {
        acLnWtByLayer = -1,
        acLnWtByLwDefault = -3,
        acLnWtByBlock = -2,
        acLnWt000 = 0,
        acLnWt005 = 5,
        acLnWt009 = 9,
        acLnWt013 = 13,
        acLnWt015 = 15,
        acLnWt020 = 20,
        acLnWt025 = 25,
        acLnWt030 = 30,
        acLnWt035 = 35,
        acLnWt040 = 40,
        acLnWt050 = 50,
        acLnWt053 = 53,
        acLnWt060 = 60,
        acLnWt070 = 70,
        acLnWt080 = 80,
        acLnWt090 = 90,
        acLnWt100 = 100,
        acLnWt106 = 106,
        acLnWt120 = 120,
        acLnWt140 = 140,
        acLnWt158 = 158,
        acLnWt018 = 18,
        acLnWt200 = 200,
        acLnWt211 = 211
    }
}
