/*
 * Stores an untyped object reference that only the one-argument constructor sets; otherwise it
 * stays null.
 */
namespace TestCoreDrawer.AutoCAD.Dimensions
{
    public class AcadDimAlignedClass
    {

        protected object acadLinkBase;
        
        public AcadDimAlignedClass() {
            
        }

        public AcadDimAlignedClass(object acadLinkedVar) {
            this.acadLinkBase = acadLinkedVar;
        }

    }
}
