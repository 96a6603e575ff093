/*
 * Wraps a line-type object. Description and Name read and write straight through to it, so any
 * change applies to the wrapped object at once.
 */
namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLineTypeClass : AcadObjectClass
    {
        public AcadLineTypeClass(object acadRef) : base()
        {
            acadLinkBase = acadRef;
        }
        public virtual string Description { get => acadLinkBase.Description;set => acadLinkBase.Description=value; }
        public virtual string Name { get => acadLinkBase.Name; set => acadLinkBase.Name = value; }
    }
}
