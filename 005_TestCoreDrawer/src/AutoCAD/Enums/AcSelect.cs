/*
 * Lists selection set modes with implicit values 0 to 7, from All to WindowPolygon.
 */
namespace TestCoreDrawer.AutoCAD.Enums
{
    public enum AcSelect
    {
        acSelectionSetAll,
        acSelectionSetCrossing,
        acSelectionSetCrossingPolygon,
        acSelectionSetFence,
        acSelectionSetLast,
        acSelectionSetPrevious,
        acSelectionSetWindow,
        acSelectionSetWindowPolygon
    }
}
