/*
 * Wraps a single arc in the drawing so callers can read and change its geometry through .NET
 * types. It can wrap an existing object, look one up by handle, or create a new arc in the model
 * space. Every property reads or writes the wrapped object directly, and points are converted
 * between PointF and the drawing's point arrays on each access.
 */
using System;
using System.Drawing;

namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public class AcadArcClass : AcadEntityClass
    {
        public AcadArcClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public AcadArcClass(String handle) : base(handle)
        {
        }

        /// <summary>
        /// Adds the arc to the active document's model space, puts it on the "HELPER" layer and
        /// refreshes it. If any step throws, only the message is shown in a message box and the
        /// constructor still returns.
        /// </summary>
        public AcadArcClass(PointF centerPoint, double radius, double startAngle, double endAngle)
        {
            AcadLinkClass app = new AcadLinkClass();
            try
            {
                double[] centerAcadPt = Interop.DrawingUtilities.PointToAcadPt(centerPoint);
                acadLinkBase = app.Application.ActiveDocument.ModelSpace.AddArc(centerAcadPt, radius, startAngle, endAngle).acadLinkBase;
                acadLinkBase.Layer = "HELPER";
                acadLinkBase.Update();
            }
            catch (Exception e) { System.Windows.Forms.MessageBox.Show(e.Message); }
        }

        public double ArcLength { get { return acadLinkBase.ArcLength; } }
        public double Area { get { return acadLinkBase.Area; } }
        public double Radius { get { return acadLinkBase.Radius; } set { acadLinkBase.Radius = value; } }

        public double StartAngle
        {
            get { return acadLinkBase.StartAngle; } set { acadLinkBase.StartAngle = value; }

        }

        public double EndAngle
        {
            get { return acadLinkBase.EndAngle; } set { acadLinkBase.EndAngle = value; }

        }

        public PointF Center { get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.Center); } set { acadLinkBase.Center = Interop.DrawingUtilities.PointToAcadPt(value); } }
        public PointF StartPoint { get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.StartPoint); } set { acadLinkBase.StartPoint = Interop.DrawingUtilities.PointToAcadPt(value); } }
        public PointF EndPoint { get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.EndPoint); } set { acadLinkBase.EndPoint = Interop.DrawingUtilities.PointToAcadPt(value); } }

        /// <summary>
        /// Wraps whatever the wrapped object's Offset call returns in a new AcadArcClass, without
        /// checking its type.
        /// </summary>
        public virtual AcadArcClass Offset(double distance)
        {
            return new AcadArcClass(acadLinkBase.Offset(distance));
        }
    }
}
