/*
 * Wraps a point entity, built from an existing object or from a handle. Its Coordinates are
 * converted between PointF and AutoCAD coordinate arrays on each read and write.
 */
using System.Drawing;

namespace TestCoreDrawer.AutoCAD.Classes2D {
  public class AcadPointClass : AcadEntityClass {
    public AcadPointClass(object acadLinkedVar) {
      acadLinkBase = acadLinkedVar;
    }
    public AcadPointClass(string handle) : base(handle) {
    }
    /// <summary>
    /// получает/задает координаты точки. 
    /// </summary>
    public PointF Coordinates {
      get { return Interop.DrawingUtilities.AcadPtToPoint(acadLinkBase.Coordinates); }
      set { acadLinkBase.Coordinates = Interop.DrawingUtilities.PointToAcadPt(value); }
    }
  }
}
