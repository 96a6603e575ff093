/*
 * Wraps one linked material object and passes its Description and Name straight through to it with
 * dynamic dispatch, so nothing is cached here.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadMaterialClass:AcadObjectClass
    {
        public AcadMaterialClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }
        public virtual string Description
        {
            get
            {
                // Resolved at run time, so a linked object lacking this member fails only when the
                // property is used.
                return ((dynamic)this.acadLinkBase).Description;
            }
            set
            {
                ((dynamic)this.acadLinkBase).Description = value;
            }
        }
        public virtual string Name
        {
            get
            {
                return ((dynamic)this.acadLinkBase).Name;
            }
            set
            {
                ((dynamic)this.acadLinkBase).Name = value;
            }
        }
    }
}
