/*
 * A group collection typed over AcadGroupClass whose constructor stores the linked collection in
 * acadLinkBase.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadGroupsClass : AbstractAcadObjectsClass<AcadGroupClass>
    {
        public AcadGroupsClass(dynamic acadRef)
        {
            acadLinkBase = acadRef;
        }
    }
}
