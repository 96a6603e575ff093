/*
 * Wraps a line entity held in the inherited acadLinkBase and exposes its endpoints as PointF.
 * Interop.DrawingUtilities converts the endpoints to and from AutoCAD coordinate arrays on every
 * get and set, so nothing is cached in this class.
 */
using System;
using System.Drawing;

namespace TestCoreDrawer.AutoCAD.Classes2D {
  public class AcadLineClass : AcadEntityClass {
    public AcadLineClass(object acadLinkedVar) {
      acadLinkBase = acadLinkedVar;
    }
    public AcadLineClass(string handle) : base(handle) {
    }
    /// <summary>
    /// Adds a new line to the active document's model space, moves it to the HELPER layer, then
    /// calls Update on it.
    /// </summary>
    public AcadLineClass(PointF startPoint, PointF endPoint) {
      AcadLinkClass link = new AcadLinkClass();
      try {
        double[] startCors12 = Interop.DrawingUtilities.PointToAcadPt(startPoint);
        double[] endCors12 = Interop.DrawingUtilities.PointToAcadPt(endPoint);
        acadLinkBase = link.Application.ActiveDocument.ModelSpace.AddLine(startCors12, endCors12).acadLinkBase;
        acadLinkBase.Layer = "HELPER";
        acadLinkBase.Update();
      } catch (Exception e) {
        // An exception from creation, layer assignment or update is only shown in a message box.
        // It is not rethrown, so the constructor still returns an instance.
        System.Windows.Forms.MessageBox.Show(e.Message);
      }
    }

    /// <summary>
    /// получает/задает начальную точку линии.
    /// </summary>
    public PointF StartPoint {
      get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.StartPoint); }
      set { acadLinkBase.StartPoint = Interop.DrawingUtilities.PointToAcadPt(value); }
    }
    /// <summary>
    /// получает/задает конечную точку линии.
    /// </summary>
    public PointF EndPoint {
      get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.EndPoint); }
      set { acadLinkBase.EndPoint = Interop.DrawingUtilities.PointToAcadPt(value); }
    }
    /// <summary>
    /// получает длину линии.
    /// </summary>
    public double Length => acadLinkBase.Length;

    /// <summary>
    /// Вызывает метод Offset от имени данной линии.
    /// </summary>
    public AcadLineClass Offset(double distance) {
      // Hands whatever Offset returns to the object constructor, which wraps it as a new instance.
      return new AcadLineClass(acadLinkBase.Offset(distance));
    }
  }
}
