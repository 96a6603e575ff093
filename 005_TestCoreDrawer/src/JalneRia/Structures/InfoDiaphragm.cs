/*
 * Positions a diaphragm with a single-precision PointF, while its lengths and spacing are doubles.
 */
using System.Drawing;

namespace TestCoreDrawer.JalneRia.Structures
{
    public struct InfoDiaphragm
    {
        public int IdDiaphragm;
        public string IdSection;
        public PointF InsertionPoint;
        public double BeamLength;
        public double OverHang;
        public double Separation;
    }
}
