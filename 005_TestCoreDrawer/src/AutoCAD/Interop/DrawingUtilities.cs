using System;
using System.Linq;
using System.Drawing;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public static class DrawingUtilities
    {
        /// <summary>
        /// definition of Infinity in axys negative Vals 
        /// </summary>
        public static double INF_NEG = -1e11;

        /// <summary>
        /// definition of Infinity in axys positive Vals 
        /// </summary>
        public static double INF_POS = 1e11;

        /// <summary>
        /// My definition of Zero in relation to a double
        /// </summary>
        public static double ZERO_RELATIVO = 0.00000000001;

        /// <summary>
        /// Converts an AutoCAD point 3D to 2D
        /// 
        /// I also take off the Z componnent of the initial 
        /// point.
        /// </summary>
        /// <param name="point">3D point Valor</param>
        /// <returns>&lt; 2D point &gt;</returns> 
        public static PointF AcadPtToPoint(double[] point)
        {
            // Only X and Y are read, so the array needs at least two elements, and anything after
            // index 1 (usually Z) is dropped.
            PointF newPoint = new PointF();
            // Casting double to float loses precision, e.g. 1234567.891 becomes about 1234568.
            newPoint.X = (float)point[0];
            newPoint.Y = (float)point[1];
            return newPoint;
        }

        /// <summary>
        /// Converts PointF to an AutoCAD point
        /// 
        /// (x,y,z) z will be set to '0'
        /// </summary>
        /// <param name="point">point to convert</param>
        /// <returns></returns>
        public static double[] PointToAcadPt(PointF point)
        {
            // A new double array starts zeroed, so Z at index 2 is 0 without an explicit
            // assignment.
            double[] pointDouble = new double[3];
            pointDouble[0] = point.X;
            pointDouble[1] = point.Y;
            return pointDouble;
        }

        /// <summary>
        /// Converts an AutoCAD point Lyst of 3D to 2D ones..
        /// 
        /// points to drop last value....
        /// </summary>
        /// <param name="points">n 3D point Array[n]</param>
        /// <returns>&lt; 2D points &gt;</returns> 
        public static PointF[] AcadPtArrayToPtArray(double[] points)
        {
            // Input is a flat x,y,z sequence, so its length must be a multiple of 3. For example,
            // 6 values give 2 points. A leftover one or two values would index past the end inside
            // the loop.
            var pointsCount = points.Count() / 3;
            var pointArray = new PointF[pointsCount];
            var jx = 0;
            // The step of 3 jumps to the next triple, and jx counts the output points. For
            // example, i = 3 reads values 3 and 4 into point 1.
            for (int i = 0; i < points.Count(); i += 3)
            {

                // Index i+2 (Z) is skipped on purpose, which flattens the point onto the XY plane.
                var x = (float)points[i];
                var y = (float)points[i + 1];
                PointF newPoint = new PointF(x, y);
                pointArray[jx] = newPoint;
                jx++;
            }
            return pointArray;
        }


        /// <summary>
        /// Converts an PointF point Array to an AutoCAD point Array
        /// 
        /// z = 0
        /// 
        /// &gt; (x,y) to (x,y,z)
        /// </summary>
        /// <param name="points">2D point Array[n]</param>
        /// <returns>&lt; 3D points Array [n] &gt;</returns> 
        public static double[] PtArrayToAcadPtArray(PointF[] points)
        {
            // Each 2D point becomes three doubles, so 4 points give 12 elements. An empty input
            // gives an empty array.
            var pointsCount = points.Count() * 3;
            var pointArray = new double[pointsCount];
            var jx = 0;
            foreach (var t in points)
            {
                var x = t.X;
                var y = t.Y;
                // Order per point is x, y, then z = 0, matching the flat layout read by
                // AcadPtArrayToPtArray.
                pointArray[jx] = x;
                jx += 1;
                pointArray[jx] = y;
                jx += 1;
                pointArray[jx] = 0.0;
                jx += 1;
            }
            return pointArray;
        }


        /// <summary>
        /// convert grades to radians.
        /// </summary>
        /// <param name="angle"></param>
        /// <returns>radian</returns>
        public static double GrdToRadians(double angle)
        {
            // Multiplies by pi/180, so 180 gives pi and 90 gives about 1.5708.
            return angle * (Math.PI / 180);
        }


        /// <summary>
        /// convert radians to grades.
        /// </summary>
        /// <param name="angle"></param>
        /// <returns>graus</returns>
        public static double RadiansToGrd(double angle)
        {
            // Multiplies by 180/pi, so pi gives 180 and 1 gives about 57.2958.
            return angle * (180 / Math.PI);
        }
    }
}
