/*
 * Wraps a drawing database object held in acadLinkBase and exposes its model space and paper space
 * elevations as doubles, read and written through late binding on that object.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Classes {
    public class AcadDatabaseClass : AbstractAcadDTables {
        public AcadDatabaseClass(object acadRef) { acadLinkBase = acadRef; }

        public double ElevationModelSpace {get => (dynamic)(acadLinkBase).ElevationModelSpace;
            set => acadLinkBase.ElevationModelSpace = value;
        }//	ElevationModelSpace

        public double ElevationPaperSpace {get => (dynamic)(acadLinkBase).ElevationPaperSpace;
            set => acadLinkBase.ElevationPaperSpace = value;
        }//	ElevationPaperSpace
    }//	Class AcadDatabaseClass
}
