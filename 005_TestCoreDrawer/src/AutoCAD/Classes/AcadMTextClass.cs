using System; using System.Collections.Generic; using System.ComponentModel; using System.Data; using System.Diagnostics; using System.Drawing; using System.Diagnostics.CodeAnalysis; using System.Linq; using System.Reflection; using System.Text; using System.Windows.Forms; using System.Threading.Tasks; using TestCoreDrawer.Objects; using TestCoreDrawer.AutoCAD.PreDefined; using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadMTextClass: AcadEntityClass
    {
		public AcadMTextClass(object acadLinkedVar)
        {
			this.acadLinkBase = acadLinkedVar;
        } 

		/// <summary>
		/// Each property reads and writes the linked object directly through dynamic binding, so a
		/// misspelled member name fails only at run time.
		/// </summary>
		public virtual string StyleName { get {return acadLinkBase.StyleName;}set {acadLinkBase.StyleName = value;}}
		public virtual double Height { get {return acadLinkBase.Height;}set {acadLinkBase.Height = value;}}
		public virtual double Rotation { get {return acadLinkBase.Rotation;}set {acadLinkBase.Rotation = value;}}
		public virtual string TextString { get {return acadLinkBase.TextString;}set {acadLinkBase.TextString = value;}}
		/// <summary>
		/// InsertionPoint converts in both directions through DrawingUtilities, so a get returns a
		/// new PointF rather than a live reference; changing its fields alone does not move the
		/// text, assign the whole point back.
		/// </summary>
		public virtual global::System.Drawing.PointF InsertionPoint { get {return DrawingUtilities.AcadPtToPoint(acadLinkBase.InsertionPoint);}set {acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value);}}
	}
}
