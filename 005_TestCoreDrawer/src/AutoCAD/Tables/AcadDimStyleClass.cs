/*
 * Wraps a linked dimension-style object, forwarding its name and style copying to that object
 * while collecting modifier values locally, and wraps the collection of such styles.
 */
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadDimStyleClass : AcadObjectClass
    {
        public AcadDimStyleClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public virtual string Name
        {
            get => acadLinkBase.Name;
            set => acadLinkBase.Name = value;
        }

        public virtual void CopyFrom(object StyleSource)
        {
            acadLinkBase.CopyFrom(StyleSource);
        }

        /// <summary>
        /// Dictionary.Add throws ArgumentException if modifierID is already present, so each ID may
        /// be added only once across both overloads.
        /// </summary>
        public void AddModifier(string modifierID, string modifierValue)
        {
            modifiers.Add(modifierID, modifierValue);
        }

        public void AddModifier(string modifierID, double modifierValue)
        {
            modifiers.Add(modifierID, modifierValue);
        }
        /// <summary>
        /// Holds string and double values in one shared key space, boxed as object.
        /// </summary>
        private Dictionary<string, object> modifiers = new Dictionary<string, object>();
    }

    public class AcadDimStylesClass : AbstractAcadObjectsClass<AcadDimStyleClass>
    {
        public AcadDimStylesClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }
    }
}
