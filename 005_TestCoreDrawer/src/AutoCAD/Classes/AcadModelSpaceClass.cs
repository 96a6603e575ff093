/*
 * Model-space wrapper that keeps the given reference in the inherited link field and returns its
 * last entity.
 */
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadModelSpaceClass : AcadBlockClass
    {
        public AcadModelSpaceClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }
        public AcadEntityClass GetLastEntity()
        {
            AcadEntityClass rtn;
            // The last entity sits at Count - 1; for example, Count 5 gives index 4.
            int i = this.Count - 1;
            rtn = this.Item(i);
            return rtn;
        }
    }
}
