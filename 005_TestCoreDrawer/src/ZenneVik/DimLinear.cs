/*
 * Creates an aligned dimension between two points in the active AutoCAD model space when
 * constructed. Both points are stored in Points, and the dimension text sits two units above the
 * start point. The handle is kept for the base class.
 */
using System;
using TestCoreDrawer.AutoCAD.Interop;
using System.Windows.Forms;
using System.Drawing;

namespace TestCoreDrawer.ZenneVik
{
    class DimLinear : DimPrimitive
    {

        #region Constructor
        public DimLinear(PointF startPoint, PointF endPoint)
        {
            Points.Add(startPoint);
            Points.Add(endPoint);
            CreateGeometry();
        }
        #endregion Constructor

        #region CreateGeometry
        private void CreateGeometry()
        {
            try
            {
                double[] startPt = DrawingUtilities.PointToAcadPt(Points[0]);
                double[] endPt = DrawingUtilities.PointToAcadPt(Points[1]);
                // The text position starts as a copy of the start point and only its Y is lifted,
                // so start (10, 5) gives text at (10, 7).
                double[] textPt = DrawingUtilities.PointToAcadPt(Points[0]);
                textPt[1] = Points[0].Y + 2;

                dynamic dimAligned = AcadApplication.ActiveDocument.ModelSpace.AddDimAligned(startPt, endPt, textPt);
                dimAligned.Layer = "HELPER";

                AcadHandle = dimAligned.Handle;
                dimAligned.Update();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }
        #endregion CreateGeometry
    }
}
