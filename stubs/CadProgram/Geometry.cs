// Stand-in for the CAD program: plane geometry shared by its in-memory drawing.
using System;
using System.Collections;
using System.Collections.Generic;

namespace CadProgram
{
    /// <summary>An affine map of the plane: x' = A x + B y + Tx, y' = C x + D y + Ty.</summary>
    internal struct Xf
    {
        public double A, B, C, D, Tx, Ty;

        public static Xf Translate(double dx, double dy) => new Xf { A = 1, D = 1, Tx = dx, Ty = dy };

        public static Xf Rotate(double[] c, double ang)
        {
            double cs = Math.Cos(ang), sn = Math.Sin(ang);
            return new Xf { A = cs, B = -sn, C = sn, D = cs, Tx = c[0] - cs * c[0] + sn * c[1], Ty = c[1] - sn * c[0] - cs * c[1] };
        }

        public static Xf Scale(double[] c, double s) => new Xf { A = s, D = s, Tx = c[0] * (1 - s), Ty = c[1] * (1 - s) };

        public static Xf Mirror(double[] p1, double[] p2)
        {
            double dx = p2[0] - p1[0], dy = p2[1] - p1[1], l2 = dx * dx + dy * dy;
            if (l2 == 0) throw new ArgumentException("Mirror line needs two different points");
            double a = (dx * dx - dy * dy) / l2, b = 2 * dx * dy / l2;
            return new Xf { A = a, B = b, C = b, D = -a, Tx = p1[0] - a * p1[0] - b * p1[1], Ty = p1[1] - b * p1[0] + a * p1[1] };
        }

        /// <summary>Insertion of a block: scale, then rotate, then move to the point.</summary>
        public static Xf Insert(double[] at, double rot, double xs, double ys)
        {
            double cs = Math.Cos(rot), sn = Math.Sin(rot);
            return new Xf { A = xs * cs, B = -ys * sn, C = xs * sn, D = ys * cs, Tx = at[0], Ty = at[1] };
        }

        public double[] Apply(double[] p) => new[] { A * p[0] + B * p[1] + Tx, C * p[0] + D * p[1] + Ty, p.Length > 2 ? p[2] : 0 };

        public double Det => A * D - B * C;
        public double Factor => Math.Sqrt(Math.Abs(Det));
        public bool Flips => Det < 0;
        public double MapAngle(double ang) => Math.Atan2(C * Math.Cos(ang) + D * Math.Sin(ang), A * Math.Cos(ang) + B * Math.Sin(ang));
    }

    internal static class G
    {
        public const double Tol = 1e-6;

        public static double Num(object v) => Convert.ToDouble(v, System.Globalization.CultureInfo.InvariantCulture);

        public static int Int(object v) => Convert.ToInt32(v, System.Globalization.CultureInfo.InvariantCulture);

        /// <summary>A point as the program takes it: an array of 2 or 3 numbers.</summary>
        public static double[] Pt(object v)
        {
            if (!(v is IList list) || list.Count < 2) throw new ArgumentException("A point is an array of 3 doubles");
            return new[] { Num(list[0]), Num(list[1]), list.Count > 2 ? Num(list[2]) : 0 };
        }

        public static double[] Copy(double[] p) => new[] { p[0], p[1], p.Length > 2 ? p[2] : 0 };

        public static double Dist(double[] a, double[] b) => Math.Sqrt((a[0] - b[0]) * (a[0] - b[0]) + (a[1] - b[1]) * (a[1] - b[1]));

        public static bool Same(double[] a, double[] b) => Dist(a, b) <= Tol * Math.Max(1, Math.Max(Math.Abs(a[0]), Math.Abs(a[1])));

        public static double Norm(double ang)
        {
            ang %= 2 * Math.PI;
            return ang < 0 ? ang + 2 * Math.PI : ang;
        }

        public static double[] Polar(double[] c, double r, double ang) => new[] { c[0] + r * Math.Cos(ang), c[1] + r * Math.Sin(ang), 0 };

        /// <summary>Area of a closed polygon, positive for counter-clockwise order.</summary>
        public static double Area(List<double[]> pts)
        {
            double s = 0;
            for (int i = 0; i < pts.Count; i++)
            {
                var p = pts[i];
                var q = pts[(i + 1) % pts.Count];
                s += p[0] * q[1] - q[0] * p[1];
            }
            return s / 2;
        }

        public static bool Inside(List<double[]> pts, double[] p)
        {
            bool inside = false;
            for (int i = 0, j = pts.Count - 1; i < pts.Count; j = i++)
            {
                if ((pts[i][1] > p[1]) != (pts[j][1] > p[1]) &&
                    p[0] < (pts[j][0] - pts[i][0]) * (p[1] - pts[i][1]) / (pts[j][1] - pts[i][1]) + pts[i][0])
                    inside = !inside;
            }
            return inside;
        }
    }
}
