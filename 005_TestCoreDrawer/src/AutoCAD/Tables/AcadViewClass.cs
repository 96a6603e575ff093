/*
 * Wraps a late-bound view object passed in at construction and exposes its properties as typed C#
 * members. The constructor stores the object in the inherited acadLinkBase field. Every getter and
 * setter forwards to the same-named member of that object through dynamic dispatch, so nothing is
 * cached and each access reaches the underlying object. Member names and type conversions are
 * resolved only at run time.
 */
namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadViewClass : AcadObjectClass
    {
        /// <summary>
        /// The argument is stored without checks, so a null here only fails later, as a runtime
        /// binding error on the first property access.
        /// </summary>
        public AcadViewClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;

        }
        public virtual string CategoryName
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.CategoryName;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.CategoryName = value;
            }
        }

        /// <summary>
        /// The returned value is converted to double[] at run time, so a value that cannot convert
        /// throws when the getter runs, not at compile time.
        /// </summary>
        public virtual double[] Center
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.Center;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.Center = value;
            }
        }

        public virtual double[] Direction
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.Direction;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.Direction = value;
            }
        }

        public virtual double Height
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.Height;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.Height = value;
            }
        }

        public virtual string LayerState
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.LayerState;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.LayerState = value;
            }
        }

        /// <summary>
        /// A value with no implicit conversion to int throws only when this getter executes.
        /// </summary>
        public virtual int LayoutId
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.LayoutId;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.LayoutId = value;
            }
        }

        public virtual string Name
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.Name;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.Name = value;
            }
        }

        /// <summary>
        /// As with Height, each read or write goes straight to the underlying object.
        /// </summary>
        public virtual double Width
        {
            get
            {
                dynamic acadLink = acadLinkBase as dynamic;
                return acadLink.Width;
            }
            set
            {
                dynamic acadLink = acadLinkBase as dynamic;
                acadLink.Width = value;
            }
        }
    }
}
