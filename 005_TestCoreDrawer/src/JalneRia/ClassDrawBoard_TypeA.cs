/*
 * Declares a class with no members; its property and constructor regions are empty.
 */
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia
{
    public class ClassDrawBoard_TypeA
    {
        #region PROPERTIES

        #endregion

        #region CONSTRUCTORS

        #endregion

    }
}
