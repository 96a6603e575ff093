/*
 * Wraps a late-bound color object and forwards each method call, and every property except one, to
 * it through dynamic dispatch, so member names are resolved only at runtime against whatever
 * object the wrapper holds. The wrapper keeps no color state of its own apart from EntityColor,
 * which lives only in the wrapper.
 */
using System;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadAcCmColorClass
    {
        /// <summary>
        /// Target of every forwarded call; a member invoked through dynamic fails at runtime
        /// binding if this is null or lacks that member.
        /// </summary>
        internal object acadLinkBase;

        /// <summary>
        /// Leaves the link null, so only EntityColor can be used until the link is set.
        /// </summary>
        public AcadAcCmColorClass()
        {
        }

        public AcadAcCmColorClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public virtual void Delete()
        {
            ((dynamic)acadLinkBase).Delete();
        }

        public virtual void SetColorBookColor(string BookName, string ColorName)
        {
            ((dynamic)acadLinkBase).SetColorBookColor(BookName, ColorName);
        }

        /// <summary>
        /// Takes the color name before the book name, the reverse of SetColorBookColor's argument
        /// order.
        /// </summary>
        public virtual void SetNames(string ColorName, string BookName)
        {
            ((dynamic)acadLinkBase).SetNames(ColorName, BookName);
        }

        public virtual void SetRGB(System.Int32 Red, System.Int32 Green, System.Int32 Blue)
        {
            ((dynamic)acadLinkBase).SetRGB(Red, Green, Blue);
        }

        public virtual System.Int32 Blue => ((dynamic)acadLinkBase).Blue;

        public virtual System.String BookName => ((dynamic)acadLinkBase).BookName;

        public virtual TestCoreDrawer.AutoCAD.Enums.AcColor ColorIndex
        {
            get
            {
                // Reads and writes go straight to the linked object, so nothing is cached here.
                return ((dynamic)acadLinkBase).ColorIndex;
            }
            set
            {
                ((dynamic)acadLinkBase).ColorIndex = value;
            }
        }

        public virtual TestCoreDrawer.AutoCAD.Enums.AcColorMethod ColorMethod
        {
            get
            {
                return ((dynamic)acadLinkBase).ColorMethod;
            }
            set
            {
                ((dynamic)acadLinkBase).ColorMethod = value;
            }
        }

        public virtual System.String ColorName => ((dynamic)acadLinkBase).ColorName;

        /// <summary>
        /// A plain auto-property, unlike the others: values set here stay in the wrapper, and the
        /// linked object is neither read nor changed.
        /// </summary>
        public virtual System.Int32 EntityColor { get; set; }

        public virtual System.Int32 Green => ((dynamic)acadLinkBase).Green;

        public virtual System.Int32 Red => ((dynamic)acadLinkBase).Red;
    }
}
