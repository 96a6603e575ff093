/*
 * Wraps a late-bound object and exposes its dynamic block property fields as typed members. Each
 * getter reads the same-named member at run time, so a missing member fails only when it is
 * accessed.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadDynamicBlockReferencePropertyClass
    {
        protected dynamic acadLinkBase;
        public AcadDynamicBlockReferencePropertyClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }
        public object AllowedValues => acadLinkBase.AllowedValues;
        public string Description => acadLinkBase.Description;
        public string PropertyName => acadLinkBase.PropertyName;
        public bool ReadOnly => acadLinkBase.ReadOnly;
        public bool show => acadLinkBase.show;
        public AcDynamicBlockReferencePropertyUnitsType UnitsType => acadLinkBase.UnitsType;
        public object Value
        {
            get => acadLinkBase.Value;
            // Writes straight through to the wrapped object; nothing is checked or cached here.
            set => acadLinkBase.Value = value;
        }
    }
}
