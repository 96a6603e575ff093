/*
 * Factors to millimetres: 2 * Units.mt is 2000, and 3 * Units.inches is 76.2.
 */
namespace TestCoreDrawer.ZenneVik
{
    public static class Units
    {
        public static double mt = 1000;
        public static double dm = 100;
        public static double cm = 10;
        public static double mm = 1;
        public static double inches = 25.4;
    }
}
