/*
 * Describes one display unit for a property grid and turns its enum choices into labels. Unit
 * stores a kind, a power and length, force and angle choices, and rebuilds Label from them through
 * StringEnum, which reads each member's StringValue attribute. NameEnumConverter lets a grid show
 * and accept enum members by their Description text instead of their identifiers.
 * CustomizePropertyGrid changes a property's Browsable flag or display name at run time by writing
 * private fields of the attribute objects through reflection.
 */
using System;
using System.ComponentModel;
using System.Reflection;

namespace Main_clases
{
    public class Unit
    {
        /// <summary>
        /// NewUnit writes these backing fields directly, so the setters that rebuild Label do not
        /// run once per field.
        /// </summary>
        Units.ULenght _ulenght;
        Units.ULenght _ulenght2;
        Units.UForce _uforce;
        Units.UAngle _uangle;
        /// <summary>
        /// UTypes and Dimension are plain fields. Changing them does not refresh Label until an
        /// enum property is set or GetUnitsLabel is called again.
        /// </summary>
        public Units.UTypes UTypes;
        public int Dimension = 0;

        [CategoryAttribute("	General")]
        [Browsable(true)]
        [ReadOnly(true)]
        [Description("Name of the unit")]
        public string Name { get; set; }

        /// <summary>
        /// Each enum setter recomputes Label, so changing a choice in the grid updates the
        /// read-only label at once.
        /// </summary>
        [CategoryAttribute("	Unit")]
        [Browsable(true)]
        [DisplayName("Lenght")]
        [Description("Units Length")]
        [TypeConverter(typeof(NameEnumConverter))]
        public Units.ULenght ULenght { get { return _ulenght; } set { _ulenght = value; Label = GetUnitsLabel(); } }

        /// <summary>
        /// Only LdL units read this, as the denominator length.
        /// </summary>
        [CategoryAttribute("	Unit")]
        [Browsable(true)]
        [DisplayName("Lenght")]
        [Description("Units Length")]
        [TypeConverter(typeof(NameEnumConverter))]
        public Units.ULenght ULenght2 { get { return _ulenght2; } set { _ulenght2 = value; Label = GetUnitsLabel(); } }

        [CategoryAttribute("	Unit")]
        [Browsable(true)]
        [DisplayName("Force")]
        [Description("Units Force")]
        [TypeConverter(typeof(NameEnumConverter))]
        public Units.UForce UForce { get { return _uforce; } set { _uforce = value; Label = GetUnitsLabel(); } }

        [CategoryAttribute("	Unit")]
        [Browsable(true)]
        [DisplayName("Angle")]
        [Description("Units Angle")]
        [TypeConverter(typeof(NameEnumConverter))]
        public Units.UAngle UAngle { get { return _uangle; } set { _uangle = value; Label = GetUnitsLabel(); } }

        [CategoryAttribute("	Unit")]
        [Browsable(true)]
        [ReadOnly(true)]
        [DisplayName("Label")]
        [Description("Units Label")]
        public string Label { get; set; }

        public Unit() { }

        public Unit(string name)
        {
            // A name-only unit has type None: it converts nothing and its label is empty.
            this.NewUnit(name, 0, 0, 0, 0, Units.UTypes.None, 0);
        }

        public Unit(string name, Units.ULenght uLenght, int dim)
        {
            this.NewUnit(name, uLenght, 0, 0, 0, Units.UTypes.L, dim);
        }

        public Unit(string name, Units.UForce uForce, int dim)
        {
            this.NewUnit(name, 0, 0, uForce, 0, Units.UTypes.F, dim);
        }

        public Unit(string name, Units.UAngle uAngle, int dim)
        {
            this.NewUnit(name, 0, 0, 0, uAngle, Units.UTypes.A, dim);
        }

        /// <summary>
        /// Used for FdL and FmL units, which pair a force with a length raised to dim.
        /// </summary>
        public Unit(string name, Units.ULenght uLenght, Units.UForce uForce, Units.UTypes uTypes, int dim)
        {
            this.NewUnit(name, uLenght, 0, uForce, 0, uTypes, dim);
        }

        /// <summary>
        /// Always builds an LdL unit; ("Lenght/Area", M, M, 2) gets the label "M2/M".
        /// </summary>
        public Unit(string name, Units.ULenght uLenght, Units.ULenght uLenght2, int dim)
        {
            this.NewUnit(name, uLenght, uLenght2, 0, 0, Units.UTypes.LdL, dim);
        }

        public void NewUnit(string name, Units.ULenght uLenght, Units.ULenght uLenght2, Units.UForce uForce, Units.UAngle uAngle, Units.UTypes uTypes, int dim)
        {
            Name = name;
            _ulenght = uLenght;
            _ulenght2 = uLenght2;
            _uforce = uForce;
            _uangle = uAngle;
            UTypes = uTypes;
            Dimension = dim;
            // Runs after every field is set because the label depends on UTypes and Dimension as
            // well as the enum choices.
            Label = GetUnitsLabel().Substring(0);
        }

        public string GetUnitsLabel()
        {
            // A power suffix appears only above 1, so dim 1 gives "M" and dim 3 gives "M3". Angle
            // labels ignore Dimension.
            string dim = "";
            if (Dimension > 1)
                dim = Dimension.ToString();
            switch (UTypes)
            {
                case Units.UTypes.None: return "";
                case Units.UTypes.L: return StringEnum.GetStringValue(ULenght) + dim;
                case Units.UTypes.F: return StringEnum.GetStringValue(UForce) + dim;
                // Ton, M and dim 2 give "Ton/M2" here, while FmL with dim 1 gives "Ton-M". LdL
                // puts the power on the numerator, as in "cm2/M".
                case Units.UTypes.FdL: return StringEnum.GetStringValue(UForce) + "/" + StringEnum.GetStringValue(ULenght) + dim;
                case Units.UTypes.FmL: return StringEnum.GetStringValue(UForce) + "-" + StringEnum.GetStringValue(ULenght) + dim;
                case Units.UTypes.A: return StringEnum.GetStringValue(UAngle);
                case Units.UTypes.LdL: return StringEnum.GetStringValue(ULenght) + dim + "/" + StringEnum.GetStringValue(ULenght2);
                default: return "";

            }
        }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>
    /// Maps enum members to and from their Description text for the Unit properties that name it as
    /// their TypeConverter.
    /// </summary>
    class NameEnumConverter : EnumConverter
    {
        private Type _enumType;
        /// <summary>
        /// The enum type passed in by the TypeConverter machinery is kept for the reflection
        /// lookups below.
        /// </summary>
        public NameEnumConverter(Type type) : base(type)
        {
            _enumType = type;
        }

        public override bool CanConvertTo(ITypeDescriptorContext context, Type destType)
        {
            // Only string is offered as a target, so the grid shows these properties as text.
            return destType == typeof(string);
        }

        public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture,
                                        object value, Type destType)
        {
            DescriptionAttribute attr = null;

            try
            {
                // Enum.GetName gives null for a value that is not a named member, GetField then
                // throws, and the empty catch leaves attr null so the plain ToString form is
                // returned.
                attr = (DescriptionAttribute)Attribute.GetCustomAttribute(
                                                 _enumType.GetField(Enum.GetName(_enumType, value)),
                                                                             typeof(DescriptionAttribute));
            }
            catch
            {
            }

            if (attr != null)
                return attr.Description;

            return value.ToString();
        }

        public override bool CanConvertFrom(ITypeDescriptorContext context, Type srcType)
        {
            return srcType == typeof(string);
        }

        public override object ConvertFrom(ITypeDescriptorContext context,
                                          System.Globalization.CultureInfo culture, object value)
        {
            // Compares the entered text with each member's Description exactly, case included;
            // "Kilo-Newtons" gives UForce.KN.
            foreach (FieldInfo fi in _enumType.GetFields())
            {
                DescriptionAttribute attr =
                    (DescriptionAttribute)Attribute.GetCustomAttribute(fi,
                      typeof(DescriptionAttribute));

                if ((attr != null) && ((string)value == attr.Description))
                    return Enum.Parse(_enumType, fi.Name);
            }



            // With no Description match, the text is parsed as a member name, so "KN" also works.
            // Text matching neither makes Enum.Parse throw ArgumentException.
            return Enum.Parse(_enumType, (string)value);
        }
    }

    public class CustomizePropertyGrid
    {
        /// <summary>
        /// Overwrites the private "browsable" field of the attribute TypeDescriptor reports for the
        /// property. An unknown property name makes the indexer return null and the call throw; if
        /// the private field is not found, nothing changes.
        /// </summary>
        public static void BrowsableAttributeChange<T>(T obj, string propertyName, bool browsable)
        {
            BrowsableAttribute attr = (BrowsableAttribute)TypeDescriptor.GetProperties(obj.GetType())[propertyName].Attributes[typeof(BrowsableAttribute)];
            FieldInfo fi = attr.GetType().GetField("browsable", BindingFlags.NonPublic | BindingFlags.Instance);
            if (fi != null)
            {
                fi.SetValue(attr, browsable);
            }
        }

        /// <summary>
        /// Same technique for the display name, through the private "_displayName" field.
        /// </summary>
        public static void DisplayNameGridProperty<T>(T obj, string propertyName, string displayName)
        {
            DisplayNameAttribute attr = (DisplayNameAttribute)TypeDescriptor.GetProperties(obj.GetType())[propertyName].Attributes[typeof(DisplayNameAttribute)];
            FieldInfo fi = attr.GetType().GetField("_displayName", BindingFlags.NonPublic | BindingFlags.Instance);
            if (fi != null)
                fi.SetValue(attr, displayName);
        }
    }

    /// <summary>
    /// Carries the short label of an enum member, read back by StringEnum.
    /// </summary>
    public class StringValue : Attribute
    {
        private readonly string _value;

        public StringValue(string value)
        {
            _value = value;
        }

        public string Value
        {
            get { return _value; }
        }
    }

    public static class StringEnum
    {
        /// <summary>
        /// Returns the first StringValue on the member, so UForce.T gives "Ton". A member without
        /// the attribute gives null. A value that is not a named member, such as 0, makes GetField
        /// return null and the lookup throw, so "" comes back.
        /// </summary>
        public static string GetStringValue(Enum value)
        {
            string output = null;
            try
            {
                Type type = value.GetType();
                FieldInfo fi = type.GetField(value.ToString());
                StringValue[] attrs = fi.GetCustomAttributes(typeof(StringValue), false) as StringValue[];
                if (attrs.Length > 0)
                    output = attrs[0].Value;
            }
            catch (Exception)
            {
                output = "";
            }

            return output;
        }
    }

}
