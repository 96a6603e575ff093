/*
 * Exposes the document-level collections of an underlying object as typed wrapper objects. Every
 * property reads the matching member of the inherited acadLinkBase field at the moment it is
 * called and passes it to a new wrapper constructor. Nothing is cached and no state is kept here
 * beyond that field, so two reads of the same property return distinct wrapper instances over the
 * same underlying collection.
 */
namespace TestCoreDrawer.AutoCAD.AbstractClasses
{
    /// <summary>
    /// Abstract and with only a protected constructor, so only derived classes can create it; all
    /// behaviour here depends on the acadLinkBase it inherits.
    /// </summary>
    public abstract class AbstractAcadDTables : AbstractAcadObject
    {
        /// <summary>
        /// Each get builds a fresh AcadBlocksClass, as every property below does, so compare
        /// wrappers by what they wrap, not by reference.
        /// </summary>
        public Tables.AcadBlocksClass Blocks
        {
            get
            {
                return new Tables.AcadBlocksClass(acadLinkBase.Blocks);
            }
        }

        public Tables.AcadDictionariesClass Dictionaries
        {
            get
            {
                return new Tables.AcadDictionariesClass(acadLinkBase.Dictionaries);
            }
        }

        public Tables.AcadDimStylesClass DimStyles
        {
            get
            {
                return new Tables.AcadDimStylesClass(acadLinkBase.DimStyles);
            }
        }

        public Tables.AcadGroupsClass Groups
        {
            get
            {
                return new Tables.AcadGroupsClass(acadLinkBase.Groups);
            }
        }

        public Tables.AcadLayersClass Layers
        {
            get
            {
                return new Tables.AcadLayersClass(acadLinkBase.Layers);
            }
        }

        public Tables.AcadLayoutsClass Layouts
        {
            get
            {
                return new Tables.AcadLayoutsClass(acadLinkBase.Layouts);
            }
        }

        public Tables.AcadLineTypesClass Linetypes
        {
            get
            {
                return new Tables.AcadLineTypesClass(acadLinkBase.Linetypes);
            }
        }

        public Tables.AcadMaterialsClass Materials
        {
            get
            {
                return new Tables.AcadMaterialsClass(acadLinkBase.Materials);
            }
        }

        /// <summary>
        /// Model and paper space wrappers come from the Classes namespace rather than Tables, but
        /// are built the same way, with one new instance per access.
        /// </summary>
        public TestCoreDrawer.AutoCAD.Classes.AcadModelSpaceClass ModelSpace
        {
            get
            {
                return new TestCoreDrawer.AutoCAD.Classes.AcadModelSpaceClass(acadLinkBase.ModelSpace);
            }
        }

        public TestCoreDrawer.AutoCAD.Classes.AcadPaperSpaceClass PaperSpace
        {
            get
            {
                return new TestCoreDrawer.AutoCAD.Classes.AcadPaperSpaceClass(acadLinkBase.PaperSpace);
            }
        }

        public Tables.AcadTextStylesClass TextStyles
        {
            get
            {
                return new Tables.AcadTextStylesClass(acadLinkBase.TextStyles);
            }
        }

        public Tables.AcadUCSsClass UserCoordinateSystems
        {
            get
            {
                return new Tables.AcadUCSsClass(acadLinkBase.UserCoordinateSystems);
            }
        }

        public Tables.AcadViewportsClass Viewports
        {
            get
            {
                return new Tables.AcadViewportsClass(acadLinkBase.Viewports);
            }
        }

        public Tables.AcadViewsClass Views
        {
            get
            {
                return new Tables.AcadViewsClass(acadLinkBase.Views);
            }
        }

        /// <summary>
        /// Adds no initialisation of its own, so every getter relies solely on the state inherited
        /// from AbstractAcadObject.
        /// </summary>
        protected AbstractAcadDTables()
        {
        }
    }
}
