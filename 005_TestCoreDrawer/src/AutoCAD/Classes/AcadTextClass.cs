using System;
using System.Drawing;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Classes
{
    /// <summary>
    /// Plain value copy of a text's settings with no link to any AutoCAD object, so changing it
    /// never alters a drawing entity by itself.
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
    /// An AutoCAD Text.
    /// </summary>
    public class AcadTextClass : AcadEntityClass
    {

        /// <summary>An AutoCAD.Interop.AcadText</summary>
        /// <param name="acadLinkedVar"></param>
        public AcadTextClass(Object acadLinkedVar)
        {
            // Every property below resolves against this object at run time, so a wrong or
            // released COM object only fails when a member is first used.
            this.acadLinkBase = acadLinkedVar;
        }

        /// <summary>
        /// Text style name [Read/write]
        /// 文字字符样式的名称。
        /// </summary>
        public virtual string StyleName
        {
            get
            {
                // Dynamic binding defers the member lookup to AutoCAD; a missing property raises a
                // runtime binder exception here, not a compile error.
                dynamic acadText = acadLinkBase;
                return acadText.StyleName;
            }
            set
            {
                dynamic acadText = acadLinkBase;
                // The style name is passed through unchecked, so AutoCAD decides whether an
                // unknown style is accepted.
                acadText.StyleName = value;
            }
        }

        /// <summary>
        /// Height of the text [Read/write]
        /// 文字的高度。
        /// </summary>
        public virtual double Height
        {
            get
            {
                dynamic acadText = acadLinkBase;
                return acadText.Height;
            }
            set
            {
                dynamic acadText = acadLinkBase;
                acadText.Height = value;
            }
        }

        /// <summary>
        /// Rotation of the text [Read/write]
        /// 文字的旋转角度（单位：弧度）。
        /// </summary>
        public virtual double Rotation
        {
            get
            {
                dynamic acadText = acadLinkBase;
                // The value is in radians, matching the settings struct, so no degree conversion
                // belongs here.
                return acadText.Rotation;
            }
            set
            {
                dynamic acadText = acadLinkBase;
                acadText.Rotation = value;
            }
        }

        /// <summary>
        /// 文字字符串。
        /// </summary>
        public virtual string TextString
        {
            get
            {
                dynamic acadText = acadLinkBase;
                return acadText.TextString;
            }
            set
            {
                dynamic acadText = acadLinkBase;
                acadText.TextString = value;
            }
        }

        /// <summary>
        /// 文字的插入基点坐标。
        /// </summary>
        public virtual PointF InsertionPoint
        {
            get
            {
                dynamic acadText = acadLinkBase;
                // AutoCAD returns a coordinate array; the helper turns it into a two-dimensional
                // point.
                return DrawingUtilities.AcadPtToPoint(acadText.InsertionPoint);
            }
            set
            {
                dynamic acadText = acadLinkBase;
                // The point is converted back to AutoCAD's coordinate form before assignment,
                // because the COM property does not take a PointF.
                acadText.InsertionPoint = DrawingUtilities.PointToAcadPt(value);
            }
        }
    }
}
