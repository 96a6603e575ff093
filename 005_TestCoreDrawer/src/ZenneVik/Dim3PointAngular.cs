/*
 * Creates an angular dimension in the active AutoCAD drawing's model space as soon as the object
 * is constructed. The constructor stores the vertex, the two arm points and the text point.
 * CreateGeometry then converts them to AutoCAD point arrays, adds the dimension on the HELPER
 * layer and keeps its handle for the base class.
 */
using System;
using TestCoreDrawer.AutoCAD.Interop;
using System.Windows.Forms;
using System.Drawing;

namespace TestCoreDrawer.ZenneVik
{
    class Dim3PointAngular : DimPrimitive
    {
        #region Properties
        public PointF Vertex { get; private set; }
        public PointF StartPt { get; private set; }
        public PointF EndPt { get; private set; }

        public PointF TextPt { get; private set; }

        #endregion Properties

        #region Constructor
        public Dim3PointAngular(PointF vertex, PointF startPt, PointF endPt, PointF textPt)
        {
            Vertex = vertex;
            StartPt = startPt;
            EndPt = endPt;
            TextPt = textPt;
            CreateGeometry();
        }
        #endregion Constructor

        #region CreateGeometry
        private void CreateGeometry()
        {
            try
            {
                double[] vPt = DrawingUtilities.PointToAcadPt(this.Vertex);
                double[] sPt = DrawingUtilities.PointToAcadPt(this.StartPt);
                double[] ePt = DrawingUtilities.PointToAcadPt(this.EndPt);
                double[] tPt = DrawingUtilities.PointToAcadPt(this.TextPt);

                dynamic dimentsion = AcadApplication.ActiveDocument.ModelSpace.AddDim3PointAngular(vPt, sPt, ePt, tPt);
                dimentsion.Layer = "HELPER";

                // GetMeasurement and InsertToModel find the entity through this handle.
                this.AcadHandle = dimentsion.Handle;
                dimentsion.Update();
            }
            catch (Exception ex)
            {
                // On failure the error is only shown, so AcadHandle stays unset.
                MessageBox.Show(ex.Message);
            }
        }
        #endregion CreateGeometry
    }
}
