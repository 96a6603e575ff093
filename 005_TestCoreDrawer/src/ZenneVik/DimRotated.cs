/*
 * Draws a rotated linear dimension between two points in model space when constructed, puts it on
 * the HELPER layer and records its handle. The two points go into the inherited Points list, and
 * CreateGeometry reads entries 0 and 1. Errors are shown in a message box rather than thrown.
 */
using System.Drawing;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Places a rotated dimension, passing RotAngle to AutoCAD as the rotation angle.
    /// </summary>
    public class DimRotated : DimPrimitive
    {
        public double RotAngle { get; set; }

        public DimRotated(PointF startPoint, PointF endPoint, double rotAng)
        {
            Points.Add(startPoint);
            Points.Add(endPoint);

            RotAngle = rotAng;

            // Runs last, because it reads Points and RotAngle.
            CreateGeometry();
        }

        private void CreateGeometry()
        {
            try
            {
                // These indices match the two points added above only if Points held nothing
                // before.
                double[] insStart = DrawingUtilities.PointToAcadPt(Points[0]);
                double[] insEnd = DrawingUtilities.PointToAcadPt(Points[1]);
                double[] textInsPoint = DrawingUtilities.PointToAcadPt(Points[0]);
                // The text position uses the start point with element 1 set to the start Y plus 2,
                // e.g. a start Y of 5 gives 7.
                textInsPoint[1] = Points[0].Y + 2;

                dynamic modelSpace = AcadApplication.ActiveDocument.ModelSpace;

                dynamic acadObject = modelSpace.AddDimRotated(insStart, insEnd, textInsPoint, RotAngle);
                acadObject.Layer = "HELPER";
                AcadHandle = acadObject.Handle;
                acadObject.Update();
            }
            catch (System.Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }
    }
}
