using System.Drawing;
using TestCoreDrawer.AutoCAD.Interop;
namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public struct InfoCircle
    {
        public string MilezaName { get; set; }
        public int MilezaIndex { get; set; }
        public PointF Center { get; set; }
        public double Diameter { get; set; }
    }
    public class AcadEllipseClass : AcadEntityClass
    {
        public AcadEllipseClass() { }
        /// <summary>
        /// Wraps an existing drawing object directly.
        /// </summary>
        public AcadEllipseClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }
        public AcadEllipseClass(string handle) : base(handle)
        {
            
        }

        public double Area
        {
            get
            {
                // Area comes back from the drawing object as a dynamic value, so the cast fails at
                // runtime if the linked entity has no numeric Area.
                return (double)acadLinkBase.Area;
            }
        }

        public PointF Center
        {
            get
            {
                return DrawingUtilities.AcadPtToPoint(acadLinkBase.Center);
            }

            set
            {
                // Writing the centre moves the ellipse in the live drawing at once.
                acadLinkBase.Center = DrawingUtilities.PointToAcadPt(value);
            }
        }
    }
}
