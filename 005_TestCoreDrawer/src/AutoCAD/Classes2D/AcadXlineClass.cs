/*
 * Wraps a linked object as an entity, storing it and adding no further members.
 */
namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public class AcadXlineClass : AcadEntityClass
    {
        public AcadXlineClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }
    }
}
