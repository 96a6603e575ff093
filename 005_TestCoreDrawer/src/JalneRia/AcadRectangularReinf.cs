/*
 * The constructor takes two counts and two distances and keeps none of them.
 */
using TestCoreDrawer.AutoCAD.Classes2D;

namespace TestCoreDrawer.JalneRia
{
    public class AcadRectangularReinf
    {
        public AcadRectangularReinf(int Xbars, int Ybars, double dx, double dy)
        {

        }

    }
}
