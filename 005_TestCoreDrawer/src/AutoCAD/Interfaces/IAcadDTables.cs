/*
 * Lists the named collections a drawing exposes, from blocks and layers to views and viewports.
 * Each one is a get-only property, so callers can read a collection through this interface but
 * never replace it.
 */
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Interfaces
{
    public interface IAcadDTables
    {
        AcadBlocksClass Blocks { get; }
        AcadDictionariesClass Dictionaries { get; }
        AcadDimStylesClass DimStyles { get; }
        AcadGroupsClass Groups { get; }
        AcadLayersClass Layers { get; }
        AcadLayoutsClass Layouts { get; }
        AcadLineTypesClass Linetypes { get; }
        AcadMaterialsClass Materials { get; }
        AcadModelSpaceClass ModelSpace { get; }
        AcadPaperSpaceClass PaperSpace { get; }
        AcadTextStylesClass TextStyles { get; }
        AcadUCSsClass UserCoordinateSystems { get; }
        AcadViewportsClass Viewports { get; }
        AcadViewsClass Views { get; }
    }
}
