/*
 * Wraps a block reference object stored in acadLinkBase and forwards its name, insertion point,
 * rotation and scale properties to it, converting points through DrawingUtilities. Attribute and
 * dynamic-property access by name goes through dictionaries that ReadInformation fills, so
 * ReadInformation must run before any by-name get or set; until then those dictionaries are null.
 * Attributes and dynamic properties are each split into two lists, and only the non-constant
 * attributes and the non-read-only properties are entered into the dictionaries.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Classes;

namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public class AcadBlockReferenceClass : AcadEntityClass
    {
        //Atributes
        protected Dictionary<string, AcadAttributeReferenceClass> AttributesNoConstants;

        //DynamicBlockProperties
        protected Dictionary<string, AcadDynamicBlockReferencePropertyClass> DynamicProperties;

        //Lists
        protected List<AcadAttributeReferenceClass> AttConstants;
        protected List<AcadAttributeReferenceClass> AttNoConstants;
        protected List<AcadDynamicBlockReferencePropertyClass> DynPropReadOnly;
        protected List<AcadDynamicBlockReferencePropertyClass> DynPropNoReadOnly;

        public AcadBlockReferenceClass() : base() { }
        public AcadBlockReferenceClass(string handle) : base(handle) { }
        /// <summary>
        /// Keeps the given object as the link directly, without the handle-based base constructor.
        /// </summary>
        public AcadBlockReferenceClass(object acadRef) : base()
        {
            acadLinkBase = acadRef;
        }

        /// <summary>
        /// Each part is filled only when its flag is set, so a block without attributes leaves
        /// AttributesNoConstants null and a non-dynamic block leaves DynamicProperties null.
        /// </summary>
        protected void ReadInformation()
        {
            if (HasAttributes)
            {
                ReadAttributesAndList();
            }

            if (IsDynamicBlock)
            {
                ReadDynamicPropertiesAndList();
            }
        }

        //Properties

        public string Name
        {
            get => acadLinkBase.Name;
            set => acadLinkBase.Name = value;
        }
        public string EffectiveName => acadLinkBase.EffectiveName;
        public string InsUnits => acadLinkBase.InsUnits;

        public PointF InsertionPoint
        {
            // The linked point is converted to a PointF, so coordinates pass through
            // DrawingUtilities in both directions.
            get => DrawingUtilities.AcadPtToPoint(acadLinkBase.InsertionPoint);
            set => acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value);
        }

        public bool HasAttributes => acadLinkBase.HasAttributes;
        public bool IsDynamicBlock => acadLinkBase.IsDynamicBlock;
        /// <summary>
        /// Held only in this wrapper; unlike the other properties, it is not forwarded to the
        /// linked object.
        /// </summary>
        public object Normal { get; set; }
        public Double InsUnitsFactor => acadLinkBase.InsUnitsFactor;
        public double Rotation
        {
            get => acadLinkBase.Rotation;
            set => acadLinkBase.Rotation = value;
        }
        public Double XScaleFactor
        {
            get => acadLinkBase.XScaleFactor;
            set => acadLinkBase.XScaleFactor = value;
        }
        public Double YScaleFactor
        {
            get => acadLinkBase.YScaleFactor;
            set => acadLinkBase.YScaleFactor = value;
        }
        public Double ZScaleFactor
        {
            get => acadLinkBase.ZScaleFactor;
            set => acadLinkBase.ZScaleFactor = value;
        }

        //Functions
        public void ConvertToAnonymousBlock()
        {
            acadLinkBase.ConvertToAnonymousBlock();
        }
        public void ConvertToStaticBlock(string newName)
        {
            acadLinkBase.ConvertToStaticBlock(newName);
        }
        /// <summary>
        /// Returns the raw Explode result; Explode below wraps each element instead.
        /// </summary>
        public dynamic ExplodeG()
        {
            return acadLinkBase.Explode();
        }
        public List<AcadEntityClass> Explode()
        {
            List<AcadEntityClass> explodedElements = new List<AcadEntityClass>();

            var ret = acadLinkBase.Explode();

            // The Explode result is indexed as an array, and each element becomes a new
            // AcadEntityClass, so the returned list has one entry per exploded object.
            for (int i = 0; i < ret.Length; i++)
            {
                AcadEntityClass temp = new AcadEntityClass(ret[i]);
                explodedElements.Add(temp);
            }

            return explodedElements;
        }

        //Block attributes

        protected void ReadAttributesAndList()
        {
            AttributesNoConstants = new Dictionary<string, AcadAttributeReferenceClass>();
            AttConstants = new List<AcadAttributeReferenceClass>();
            AttNoConstants = new List<AcadAttributeReferenceClass>();

            // Both lists are replaced here, so the empty lists created just above are discarded.
            AttConstants = GetConstantAttributesList();
            AttNoConstants = GetAttributesList();

            foreach (AcadAttributeReferenceClass att in AttConstants)
            {
                // Each list holds separately built wrappers, so whether anything is removed
                // depends on how AcadAttributeReferenceClass defines equality.
                AttNoConstants.Remove(att);
            }
            foreach (AcadAttributeReferenceClass att in AttNoConstants)
            {
                // Dictionary.Add throws ArgumentException if two non-constant attributes share a
                // TagString.
                AttributesNoConstants.Add(att.TagString, att);
            }
        }

        /// <summary>
        /// Builds one new wrapper per item returned by GetAttributes; virtual so a subclass can
        /// supply the list.
        /// </summary>
        protected virtual List<AcadAttributeReferenceClass> GetAttributesList()
        {
            List<AcadAttributeReferenceClass> attributes = new List<AcadAttributeReferenceClass>();

            dynamic atts = acadLinkBase.GetAttributes();
            foreach (var att in atts)
            {
                attributes.Add(new AcadAttributeReferenceClass(att));
            }

            return attributes;
        }

        protected virtual List<AcadAttributeReferenceClass> GetConstantAttributesList()
        {
            List<AcadAttributeReferenceClass> attributes = new List<AcadAttributeReferenceClass>();

            dynamic atts = acadLinkBase.GetConstantAttributes();
            foreach (var att in atts)
            {
                attributes.Add(new AcadAttributeReferenceClass(att));
            }

            return attributes;
        }

        /// <summary>
        /// The indexer throws KeyNotFoundException for an unknown tag; GetBlockAttr returns
        /// "NotExist" instead.
        /// </summary>
        public string GetBlockAttribute(string tagString)
        {
            string attText = AttributesNoConstants[tagString].TextString;
            return attText;
        }

        public void SetBlockAttribute(string tagString, string textString)
        {
            // The guard covers only blocks without attributes; an unknown tag still throws
            // KeyNotFoundException.
            if (HasAttributes)
            {
                AttributesNoConstants[tagString].TextString = textString;
            }
        }

        public string GetBlockAttr(string tagString)
        {
            // Sentinel returned when the tag is missing, for example a constant attribute's tag,
            // because constants are never added to the dictionary.
            string attText = "NotExist";
            if (AttributesNoConstants.ContainsKey(tagString))
            {
                attText = AttributesNoConstants[tagString].TextString;
            }
            return attText;
        }

        /// <summary>
        /// Unknown tags are ignored silently, unlike SetBlockAttribute.
        /// </summary>
        public void SetBlockAttr(string tagString, string textString)
        {
            if (AttributesNoConstants.ContainsKey(tagString))
            {
                AttributesNoConstants[tagString].TextString = textString;
            }
        }

        //Dynamic Block Properties

        protected void ReadDynamicPropertiesAndList()
        {
            DynamicProperties = new Dictionary<string, AcadDynamicBlockReferencePropertyClass>();
            DynPropReadOnly = new List<AcadDynamicBlockReferencePropertyClass>();
            DynPropNoReadOnly = new List<AcadDynamicBlockReferencePropertyClass>();

            List<AcadDynamicBlockReferencePropertyClass> dynProps = GetDynamicBlockPropertiesList();

            foreach (AcadDynamicBlockReferencePropertyClass dynProp in dynProps)
            {
                // Read-only properties go only to DynPropReadOnly, so none of the by-name get or
                // set methods can reach them.
                if (!dynProp.ReadOnly)
                {
                    DynPropNoReadOnly.Add(dynProp);
                    // A repeated PropertyName among editable properties makes Add throw
                    // ArgumentException.
                    DynamicProperties.Add(dynProp.PropertyName, dynProp);
                }

                if (dynProp.ReadOnly)
                {
                    DynPropReadOnly.Add(dynProp);
                }
            }
        }

        /// <summary>
        /// Public and virtual; each call queries the linked object again and builds new wrappers.
        /// </summary>
        public virtual List<AcadDynamicBlockReferencePropertyClass> GetDynamicBlockPropertiesList()
        {
            List<AcadDynamicBlockReferencePropertyClass> dynprops = new List<AcadDynamicBlockReferencePropertyClass>();

            dynamic dProps = acadLinkBase.GetDynamicBlockProperties();
            foreach (var dProp in dProps)
            {
                dynprops.Add(new AcadDynamicBlockReferencePropertyClass(dProp));
            }

            return dynprops;
        }

        public object GetBlockVariable(string propertyname)
        {
            // The "NotExist" string is returned as an object, so a caller cannot tell it apart
            // from a property whose value is that same string.
            object value = "NotExist";
            if (DynamicProperties.ContainsKey(propertyname))
            {
                value = DynamicProperties[propertyname].Value;
            }
            return value;
        }
        public void SetBlockVariable(string name, object value)
        {
            // Only a non-dynamic block is skipped; an unknown or read-only name still throws
            // KeyNotFoundException.
            if (IsDynamicBlock)
            {
                DynamicProperties[name].Value = value;
            }
        }

        public void SetBlockVar(string name, object value)
        {
            // Unknown and read-only names are ignored silently, unlike SetBlockVariable.
            if (DynamicProperties.ContainsKey(name))
            {
                DynamicProperties[name].Value = value;
            }
        }

        public virtual void ResetBlock()
        {
            // Forwards only to the linked object; the cached dictionaries and lists are not
            // re-read here.
            acadLinkBase.ResetBlock();
        }
    }
}
