/*
 * Wraps a multiline-text object supplied by the caller and exposes its text settings as typed,
 * overridable properties. The constructor stores that object in the base-class field, and every
 * getter and setter reads or writes through it on each call, so values stay live and nothing is
 * cached here. Only InsertionPoint converts its value; the others pass it through unchanged.
 */
using System; using System.Collections.Generic; using System.ComponentModel; using System.Data; using System.Diagnostics; using System.Drawing; using System.Diagnostics.CodeAnalysis; using System.Linq; using System.Reflection; using System.Text; using System.Windows.Forms; using System.Threading.Tasks; using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadMTextClass : AcadEntityClass
    {
        #region constructor

        /// <summary>
        /// The argument is stored with no null check, so a null only fails later, when a property
        /// first reads or writes through it.
        /// </summary>
        public AcadMTextClass(object acadLinkVar)
        {
            this.acadLinkBase = acadLinkVar;
        }

        #endregion

        #region MText properties

            public virtual bool BackgroundFill
            { 
                get { return acadLinkBase.BackgroundFill; }
                set { acadLinkBase.BackgroundFill = value; }
            }

            public virtual double Height
            { 
                get { return acadLinkBase.Height; }
                set { acadLinkBase.Height = value; }
            }

            /// <summary>
            /// The getter builds a new PointF from the wrapped point, and the setter converts back
            /// through DrawingUtilities. PointF is a struct, so changing the X of a returned point
            /// does not move the text; assign the whole point instead.
            /// </summary>
            public virtual System.Drawing.PointF InsertionPoint
            { 
                get { return DrawingUtilities.AcadPtToPoint(this.acadLinkBase.InsertionPoint); }
                set {  this.acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value); }
            }

            public virtual double LineSpacingDistance
            { 
                get { return acadLinkBase.LineSpacingDistance; }
                set { acadLinkBase.LineSpacingDistance = value; }
            }

            public virtual double LineSpacingFactor
            { 
                get { return acadLinkBase.LineSpacingFactor; }
                set { acadLinkBase.LineSpacingFactor = value; }
            }

            public virtual double Rotation
            { 
                get { return acadLinkBase.Rotation; }
                set { acadLinkBase.Rotation = value; }
            }

            public virtual double ScaleFactor
            { 
                get { return acadLinkBase.ScaleFactor; }
                set { acadLinkBase.ScaleFactor = value; }
            }

            public virtual string StyleName
            {
                get { return acadLinkBase.StyleName; }
                set { acadLinkBase.StyleName = value; }
            }

            /// <summary>
            /// The string is passed through unchanged in both directions, with no trimming or
            /// conversion applied here.
            /// </summary>
            public virtual string TextString
            { 
                get { return acadLinkBase.TextString; }
                set { acadLinkBase.TextString = value; }
            }

            public virtual double Width
            { 
                get { return acadLinkBase.Width; }
                set { acadLinkBase.Width = value; }
            }

        #endregion
    }
}
