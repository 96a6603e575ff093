namespace TestCoreDrawer.AutoCAD.Classes
{
    using System.Drawing;
    using TestCoreDrawer.AutoCAD.Enums;
    using TestCoreDrawer.AutoCAD.Interop;

    /// <summary>
    /// Members not backed by an auto-property pass straight through to the linked drawing object on
    /// each access.
    /// </summary>
    public class AcadTextClass2 : AcadEntityClass
    {
        /// <summary>
        /// Snapshot taken once in the constructor; later setter calls on this wrapper update the
        /// drawing object but leave this copy unchanged.
        /// </summary>
        private InfoProAcadText InfoTEXT;

        public AcadTextClass2(object acadLinkedVar)
        {
            // The linked object is stored before the snapshot is built, because each initializer
            // below reads through acadLinkBase.
            this.acadLinkBase = acadLinkedVar;
            // Every member is read through the dynamic binder, so a linked object lacking any of
            // these members throws at run time here, before the wrapper exists.
            this.InfoTEXT = new InfoProAcadText
            {
                Backward = this.acadLinkBase.Backward,
                UpsideDown = this.acadLinkBase.UpsideDown,
                Height = this.acadLinkBase.Height,
                ObliqueAngle = this.acadLinkBase.ObliqueAngle,
                Rotation = this.acadLinkBase.Rotation,
                ScaleFactor = this.acadLinkBase.ScaleFactor,
                Thickness = this.acadLinkBase.Thickness,
                Alignment = this.acadLinkBase.Alignment,
                HorizontalAlignment = this.acadLinkBase.HorizontalAlignment,
                VerticalAlignment = this.acadLinkBase.VerticalAlignment,
                TextGenerationFlag = this.acadLinkBase.TextGenerationFlag,
                StyleName = this.acadLinkBase.StyleName,
                TextString = this.acadLinkBase.TextString
            };
        }

        /// <summary>
        /// Returns the same snapshot instance each time, not a fresh read; callers that change its
        /// fields change what every later caller sees.
        /// </summary>
        public virtual InfoProAcadText TextProp
        {
            get
            {
                return this.InfoTEXT;
            }
        }

        /// <summary>
        /// Auto-property: reading or writing it never touches the drawing object, so it can differ
        /// from TextProp.Alignment, which holds the value read in the constructor.
        /// </summary>
        public virtual AcAlignment Alignment { get; set; }

        public virtual bool Backward
        {
            get
            {
                return this.acadLinkBase.Backward;
            }

            set
            {
                this.acadLinkBase.Backward = value;
            }
        }

        public virtual double Height
        {
            get
            {
                return this.acadLinkBase.Height;
            }

            set
            {
                this.acadLinkBase.Height = value;
            }
        }

        /// <summary>
        /// Like Alignment, this is stored only in the wrapper and is not written to the drawing
        /// object.
        /// </summary>
        public virtual AcHorizontalAlignment HorizontalAlignment { get; set; }

        /// <summary>
        /// Converted through DrawingUtilities on every read and write; PointF carries two
        /// coordinates only.
        /// </summary>
        public virtual PointF InsertionPoint
        {
            get
            {
                return DrawingUtilities.AcadPtToPoint(this.acadLinkBase.InsertionPoint);
            }

            set
            {
                this.acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value);
            }
        }

        public virtual double ObliqueAngle
        {
            get
            {
                return this.acadLinkBase.ObliqueAngle;
            }

            set
            {
                this.acadLinkBase.ObliqueAngle = value;
            }
        }

        public virtual double Rotation
        {
            get
            {
                return this.acadLinkBase.Rotation;
            }

            set
            {
                this.acadLinkBase.Rotation = value;
            }
        }

        public virtual double ScaleFactor
        {
            get
            {
                return this.acadLinkBase.ScaleFactor;
            }

            set
            {
                this.acadLinkBase.ScaleFactor = value;
            }
        }

        public virtual string StyleName
        {
            get
            {
                return this.acadLinkBase.StyleName;
            }

            set
            {
                this.acadLinkBase.StyleName = value;
            }
        }

        /// <summary>
        /// Converted the same way as InsertionPoint, with the same two-coordinate PointF.
        /// </summary>
        public virtual PointF TextAlignmentPoint
        {
            get
            {
                return DrawingUtilities.AcadPtToPoint(this.acadLinkBase.TextAlignmentPoint);
            }

            set
            {
                this.acadLinkBase.TextAlignmentPoint = DrawingUtilities.PointToAcadPt(value);
            }
        }

        public virtual int TextGenerationFlag
        {
            get
            {
                return this.acadLinkBase.TextGenerationFlag;
            }

            set
            {
                this.acadLinkBase.TextGenerationFlag = value;
            }
        }

        public virtual string TextString
        {
            get
            {
                return this.acadLinkBase.TextString;
            }

            set
            {
                this.acadLinkBase.TextString = value;
            }
        }

        public virtual double Thickness
        {
            get
            {
                return this.acadLinkBase.Thickness;
            }

            set
            {
                this.acadLinkBase.Thickness = value;
            }
        }

        public virtual bool UpsideDown
        {
            get
            {
                return this.acadLinkBase.UpsideDown;
            }

            set
            {
                this.acadLinkBase.UpsideDown = value;
            }
        }

        /// <summary>
        /// Kept in the wrapper only; setting it has no effect on the drawing object.
        /// </summary>
        public virtual AcVerticalAlignment VerticalAlignment { get; set; }
    }
}
