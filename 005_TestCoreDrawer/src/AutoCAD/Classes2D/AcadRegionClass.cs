/*
 * Wraps a linked region object so that regions can be combined by Boolean operations.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public class AcadRegionClass : AcadEntityClass
    {
        public AcadRegionClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public void Boolean(BooleanOp operation, AcadRegionClass operand)
        {
            // Passes the operand's linked object, not its wrapper, to the underlying call.
            acadLinkBase.Boolean(operation, operand.acadLinkBase);
        }
    }
}
