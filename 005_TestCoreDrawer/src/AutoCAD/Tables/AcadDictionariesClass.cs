/*
 * Stores the given object as the link target for a collection whose items are typed as
 * AcadDictionaryClass.
 */
namespace TestCoreDrawer.AutoCAD.Tables
{
    using TestCoreDrawer.AutoCAD.AbstractClasses;
    public class AcadDictionariesClass : AbstractAcadObjectsClass<AcadDictionaryClass>
    {


        public AcadDictionariesClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }
    }
}
