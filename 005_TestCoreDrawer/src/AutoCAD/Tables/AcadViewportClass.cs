using System.Linq;

namespace TestCoreDrawer.AutoCAD.Tables
{
    /// <summary>
    /// Class containing properties and methods of the VIEWPORT table record
    /// </summary>
    public class AcadViewportClass:AcadObjectClass
    {
        /// <summary>
        /// Stores the late-bound reference without checks, so a null or wrong object fails only on
        /// first member access, as a runtime binder or COM error.
        /// </summary>
        public AcadViewportClass(dynamic acadRef)
        {
            acadLinkBase = acadRef;
        }
        /// <summary>
        /// Gets/sets an integer value to set the smoothness between
        /// polyline segments that are generated from a curved entity.
        /// </summary>
        public virtual int ArcSmoothness { get { return acadLinkBase.ArcSmoothness; } 
            // The value is passed through unchecked, so any range limit is enforced by the drawing
            // itself, and a rejected value surfaces as an exception here.
            set { acadLinkBase.ArcSmoothness = value; 
            } }
        /// <summary>
        /// Gets/Sets a 3D point that indicates the center of the viewport view
        /// </summary>
        public virtual double[] Center { get { return acadLinkBase.Center; } 
            set { acadLinkBase.Center = value; 
            } }
        /// <summary>
        /// Every member is resolved at run time, so an array whose type the binder cannot convert
        /// to double[] throws when read.
        /// </summary>
        public virtual double[] Direction { get { return acadLinkBase.Direction; } 
            set { acadLinkBase.Direction = value; 
            } }
        public virtual bool GridOn { get { return acadLinkBase.GridOn; } 
            set { acadLinkBase.GridOn = value; 
            } }
        /// <summary>
        /// Height and Width are set separately, and each write reaches the drawing at once; there
        /// is no batching.
        /// </summary>
        public virtual double Height { get { return acadLinkBase.Height; } 
            set { acadLinkBase.Height = value; 
            } }
        /// <summary>
        /// Read-only; the corners come from the drawing and change only through Center, Height,
        /// Width or SetView.
        /// </summary>
        public virtual double[] LowerLeftCorner { get { return acadLinkBase.LowerLeftCorner; } 
        }
        public virtual string Name { get { return acadLinkBase.Name; } 
            set { acadLinkBase.Name = value; 
            } }
        public virtual bool OrthoOn { get { return acadLinkBase.OrthoOn; } 
            set { acadLinkBase.OrthoOn = value; 
            } }
        /// <summary>
        /// Gets/Sets a 3D value that defines a snap reference point for
        /// the viewport grid.
        /// </summary>
        public virtual double[] SnapBasePoint { get { return acadLinkBase.SnapBasePoint; } 
            set { acadLinkBase.SnapBasePoint = value; 
            } }
        /// <summary>
        /// Gets/Sets the snap on mode for the viewport.
        /// </summary>
        public virtual bool SnapOn { get { return acadLinkBase.SnapOn; } 
            set { acadLinkBase.SnapOn = value; 
            } }
        /// <summary>
        /// Gets/Sets a value for the snap rotation angle of the specified
        /// viewport object.
        /// </summary>
        public virtual double SnapRotationAngle { get { return acadLinkBase.SnapRotationAngle; } 
            set { acadLinkBase.SnapRotationAngle = value; 
            } }
        public virtual double[] UpperRightCorner { get { return acadLinkBase.UpperRightCorner; } 
        }
        public virtual double Width { get { return acadLinkBase.Width; } 
            set { acadLinkBase.Width = value; 
            } }
        public virtual void SetView(AcadViewClass View) { acadLinkBase.SetView(View.acadLinkBase); }
    }
}
