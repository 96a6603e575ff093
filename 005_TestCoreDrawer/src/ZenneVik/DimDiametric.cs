/*
 * Adds a diametric dimension to the active AutoCAD model space when constructed, from two chord
 * points and a leader length. The constructor saves the inputs and calls CreateGeometry. That
 * method converts the points to AutoCAD arrays, creates the dimension on the HELPER layer and
 * records its handle.
 */
using System;
using TestCoreDrawer.AutoCAD.Interop;
using System.Windows.Forms;
using System.Drawing;

namespace TestCoreDrawer.ZenneVik
{
    public class DimDiametric : DimPrimitive
    {
        #region Properties
        public PointF ChordPt1 { get; private set; }
        public PointF ChordPt2 { get; private set; }
        public double LeaderLength { get; private set; }
        #endregion Properties

        #region Constructor
        public DimDiametric(PointF chordPt1, PointF chordPt2, double leaderLength)
        {
            ChordPt1 = chordPt1;
            ChordPt2 = chordPt2;
            LeaderLength = leaderLength;
            CreateGeometry();
        }
        #endregion Constructor

        #region CreateGeometry
        private void CreateGeometry()
        {
            try
            {
                double[] chordPt1 = DrawingUtilities.PointToAcadPt(this.ChordPt1);
                double[] chordPt2 = DrawingUtilities.PointToAcadPt(this.ChordPt2);

                // LeaderLength goes to AutoCAD as is; only the two points need conversion.
                dynamic dimDiameter = AcadApplication.ActiveDocument.ModelSpace.AddDimDiametric(chordPt1, chordPt2, LeaderLength);
                dimDiameter.Layer = "HELPER";

                AcadHandle = dimDiameter.Handle;

                dimDiameter.Update();
            }
            catch (Exception ex)
            {
                // Errors are reported in a message box and swallowed, leaving AcadHandle unset.
                MessageBox.Show(ex.Message);
            }
        }
        #endregion CreateGeometry
    }
}
