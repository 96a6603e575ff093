/*
 * Wraps a linked AutoCAD text entity. Most of its properties read and write straight through to
 * the linked object on every access. The constructor also copies thirteen of the object's values
 * into a struct snapshot exposed as TextProp. That snapshot is filled once and the setters never
 * refresh it, so after a change it and the live properties can differ. The point properties
 * convert between the linked object's points and PointF in both directions through
 * DrawingUtilities.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Classes
{
    /// <summary>
    /// Plain value copy of a text entity's settings; being a struct, every assignment or return
    /// hands out an independent copy, so editing one never changes the linked object or any other
    /// copy.
    /// </summary>
    public struct InfoProAcadText
    {

        /// <summary>
        /// 文字的水平对齐特性。
        /// </summary>
        public AcAlignment Alignment { get; set; }

        /// <summary>
        /// (boolean) True/非 0，表示 Autodesk® AutoCAD® 以文字基线水平位置向后（以反方向）绘制页面文字；
        /// False/0, 表示正常绘制文字。
        /// </summary>
        public bool Backward { get; set; }

        /// <summary>
        /// 文字的水平对齐特性。用于字体图像文件。
        /// </summary>
        public AcHorizontalAlignment HorizontalAlignment { get; set; }

        /// <summary>
        /// 文字的高度。
        /// </summary>
        public double Height { get; set; }

        /// <summary>
        /// 指定文字对象的倾斜角度（单位：弧度）。
        /// 对于大多数字体，该角度相对y轴沿逆时针方向倾斜。
        /// 如果ObliqueAngle＝0，则该文字对象不倾斜。
        /// </summary>
        public double ObliqueAngle { get; set; }

        /// <summary>
        /// 文字的旋转角度（单位：弧度）。
        /// </summary>
        public double Rotation { get; set; }

        /// <summary>
        /// 文字的比例因子。
        /// </summary>
        public double ScaleFactor { get; set; }

        /// <summary>
        /// 文字字符样式的名称。
        /// </summary>
        public string StyleName { get; set; }

        /// <summary>
        /// 页面文字字符串。
        /// </summary>
        public string TextString { get; set; }

        /// <summary>
        /// 拉伸量（厚度）。
        /// </summary>
        public double Thickness { get; set; }

        /// <summary>
        /// (boolean) True/非 0，表示 AutoCAD 倒置绘制页面文字；
        /// False/0, 表示正常绘制文字。
        /// </summary>
        public bool UpsideDown { get; set; }

        /// <summary>
        /// 表示某一特定程序的特性，不常用。
        /// </summary>
        public int TextGenerationFlag { get; set; }

        /// <summary>
        /// 文字的垂直对齐特性。用于字体图像文件。
        /// </summary>
        public AcVerticalAlignment VerticalAlignment { get; set; }
    }

    /// <summary>
    /// The object passed in must expose every member the constructor reads, since all thirteen are
    /// read immediately and construction fails if any read fails.
    /// </summary>
    public class AcadTextClass : AcadEntityClass
    {
        /// <summary>
        /// Snapshot taken in the constructor; only TextProp reads it, and nothing in this class
        /// writes it afterwards.
        /// </summary>
        private InfoProAcadText InfoTEXT;

        public AcadTextClass(object acadLinkedVar)
        {
            // The link must be stored first because the initializer below reads every value from
            // it.
            this.acadLinkBase = acadLinkedVar;
            // Enum-typed values are cast by their numeric value, so AcAlignment,
            // AcHorizontalAlignment and AcVerticalAlignment must number their members as the
            // linked object does; for example, a linked alignment of 0 becomes whichever
            // AcAlignment member has the value 0.
            this.InfoTEXT = new InfoProAcadText
            {
                Backward = this.acadLinkBase.Backward,
                UpsideDown = this.acadLinkBase.UpsideDown,
                Height = this.acadLinkBase.Height,
                ObliqueAngle = this.acadLinkBase.ObliqueAngle,
                Rotation = this.acadLinkBase.Rotation,
                ScaleFactor = this.acadLinkBase.ScaleFactor,
                Thickness = this.acadLinkBase.Thickness,
                Alignment = (AcAlignment)this.acadLinkBase.Alignment,
                HorizontalAlignment = (AcHorizontalAlignment)this.acadLinkBase.HorizontalAlignment,
                VerticalAlignment = (AcVerticalAlignment)this.acadLinkBase.VerticalAlignment,
                TextGenerationFlag = this.acadLinkBase.TextGenerationFlag,
                StyleName = this.acadLinkBase.StyleName,
                TextString = this.acadLinkBase.TextString
            };
        }

        /// <summary>
        /// Returns a copy of the construction-time snapshot; changes made afterwards through
        /// setters such as Height do not show up here, and editing the returned copy changes
        /// nothing stored.
        /// </summary>
        public virtual InfoProAcadText TextProp
        {
            get
            {
                return this.InfoTEXT;
            }
        }

        public virtual AcAlignment Alignment { get; set; }

        /// <summary>
        /// Like the other pass-through properties below, each get queries the linked object and
        /// each set writes to it at once, so reads reflect its current state.
        /// </summary>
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

        public virtual AcHorizontalAlignment HorizontalAlignment { get; set; }

        /// <summary>
        /// Each read converts the linked object's insertion point with
        /// DrawingUtilities.AcadPtToPoint; each write converts the PointF back with PointToAcadPt
        /// and replaces the whole point rather than a single coordinate.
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
        /// Uses the same conversion pair as InsertionPoint, applied to the text alignment point.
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

        public virtual AcVerticalAlignment VerticalAlignment { get; set; }
    }
}
