/*
 * Draws a radial dimension in the active AutoCAD document's model space as soon as it is
 * constructed, from a center, a point on the curve and a leader length. Any error is shown in a
 * message box instead of being thrown, so the constructor still returns.
 */
using System.Drawing;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.ZenneVik
{
    public class DimRadial : DimPrimitive
    {
        public PointF Center { get; private set; }
        public PointF ChordPt { get; private set; }
        public double LeaderLength { get; private set; }

        public DimRadial(PointF center, PointF chordPt, double leaderLength)
        {
            Center = center;
            ChordPt = chordPt;
            LeaderLength = leaderLength;

            // CreateGeometry reads Center, ChordPt and LeaderLength, so it runs only after all
            // three are assigned.
            CreateGeometry();
        }

        private void CreateGeometry()
        {
            try
            {
                double[] radCenter = DrawingUtilities.PointToAcadPt(Center);
                double[] extLine1 = DrawingUtilities.PointToAcadPt(ChordPt);

                dynamic modelSpace = AcadApplication.ActiveDocument.ModelSpace;

                dynamic acadObject = modelSpace.AddDimRadial(radCenter, extLine1, LeaderLength);
                acadObject.Layer = "HELPER";
                // The new dimension's AutoCAD handle is kept on this object.
                AcadHandle = acadObject.Handle;
                acadObject.Update();
            }
            catch (System.Exception ex)
            {
                // If creation fails, the message is shown and AcadHandle is not assigned here.
                MessageBox.Show(ex.Message);
            }
        }
    }
}
