/*
 * Defines serializable containers for beam elevations and per-story beam, column and wall data. It
 * also provides a wall element, a rounded 3D point type, 2D geometry and rounding helpers, a
 * column confinement-length check, and three Lean.Touch components. The wall element reads its
 * section from Data_Static.Storys by story index and wall index, then scales that section's area
 * and rebar figures by Long, which Set_long derives from Min_z and Max_z. Points rounds each
 * coordinate to four decimals on construction and after every arithmetic operator, so that
 * rounding carries through centroids, rotations and distances. The Lean.Touch classes are
 * independent of the rest: one rotates an arrow toward a direction, one destroys its object after
 * a countdown, and one finds or creates per-finger records.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using UnityEngine;
using static Main_clases.Detailing;
namespace Main_clases
{
    [Serializable]
    public class beamelevation
    {
        /// <summary>
        /// Every list field starts as an empty list rather than null, so code filling a
        /// beamelevation can append without creating lists first.
        /// </summary>
        public double Pos_portico = 0;
        public string Name_portico;
        public double Beam_height = 0;
        public string Start_point;
        public string Direction_portico = "";
        public List<Double> C1 = new();
        public List<string> CT_unique = new();
        public List<Double> C2 = new();
        public List<string> CB_unique = new();
        public List<Double> V = new();
        public List<Double> P = new();
        public List<Double> wf = new();
        public List<Double> hf = new();
        public List<string> namef = new();
        public List<string> unique = new();
        public List<string> label = new();
        public List<Double> acerocorridotop = new();
        public List<Double> acerocorridobot = new();
        public List<string> ejex = new();
        public List<string> ejey = new();
        public List<int> muro1 = new();
        public List<int> muro2 = new();
        public List<Double> murof1 = new();
        public List<Double> murof2 = new();
        public List<string> pier1 = new();
        public List<string> pier2 = new();
        public List<string> pierf1 = new();
        public List<string> pierf2 = new();

        public List<string> warning = new();
        public List<string> errors = new();
    }
    [Serializable]
    public class Liststorysbeam
    {
        public List<beamelevation> beam = new();
        public List<Structural_Beam> structural_Beams = new();
        public List<string> names = new();
    }
    [Serializable]
    public class Liststoryscolumn
    {
        public List<bool> draw = new();
        public List<string> unique = new();
        public List<string> label = new();
    }
    [Serializable]
    public class Liststoryswall
    {
        public List<bool> draw = new();
        public List<string> pier = new();
        public List<Wall_ZENLELIX> wall = new();
        public List<Wall_Section> wallsections = new();
    }
    [Serializable]
    public class Wall_ZENLELIX
    {
        /// <summary>
        /// Multiplies one tie's volume from the section at
        /// Storys[ind_st].wallselements.wallsections[ind_wall] by the sum of the three quantities
        /// in Tie_distribution. Set_tie_distribution must have run first, or the quantities come
        /// from the parameterless default distribution.
        /// </summary>
        public double Get_Tie_Vol(int ind_st, int ind_wall)
        {
            return Data_Static.Storys[ind_st].wallselements.wallsections[ind_wall].Get_Tie_Vol() * (Tie_distribution.quantity1 + Tie_distribution.quantity2 + Tie_distribution.quantity3);
        }
        /// <summary>
        /// Hands Long to the section so the rebar volume is computed along the wall's height;
        /// Set_long must have been called for Long to be non-zero.
        /// </summary>
        public double Get_Long_Rebar_Vol(int ind_st, int ind_wall)
        {
            return Data_Static.Storys[ind_st].wallselements.wallsections[ind_wall].Get_Long_Rebar_Vol(Long);

        }
        public double Get_Concrete_Vol(int ind_st, int ind_wall)
        {
            // Concrete volume is the section's plan area times Long, e.g. area 0.5 by Long 3.0
            // gives 1.5.
            return Data_Static.Storys[ind_st].wallselements.wallsections[ind_wall].Area * Long;
        }
        public List<string> Uniques = new();
        public List<double> Thickness = new();
        public List<Points> P1 = new();
        public List<Points> P2 = new();
        public Pier_result pier_Result = new();
        /// <summary>
        /// These start at sentinels far outside any expected elevation, so Long is meaningful only
        /// after both have been narrowed to real values.
        /// </summary>
        public double Min_z = 99999999, Max_z = -99999999;
        public double Long = 0;
        public string Pier_name;
        public Tie_distribution Tie_distribution = new();
        public List<string> Warnings = new List<string>();
        public List<string> Errors = new List<string>();
        public void Set_long()
        {
            Long = Max_z - Min_z;
        }
        public void Set_tie_distribution()
        {
            // Long is refreshed first because the tie layout below is laid out along it.
            Set_long();
            Tie_distribution = new(0, Parameters.Wall_H_spacing, Parameters.Wall_H_spacing, Parameters.Wall_H_spacing, 0f, 0f, Parameters.Wall_Ind_H_Rebars, Parameters.Wall_Ind_H_Rebars, Parameters.Wall_Ind_H_Rebars);
            Tie_distribution.TripleLine(Long, 0.05d, 0.05d, false);
        }
        /// <summary>
        /// Enumerable.Min and Max throw InvalidOperationException on an empty list, so P1 and P2
        /// must each hold at least one point.
        /// </summary>
        public double Get_minX() { return Math.Min(P1.Min(p => p.PsX), P2.Min(p => p.PsX)); }
        public double Get_minY() { return Math.Min(P1.Min(p => p.PsY), P2.Min(p => p.PsY)); }
        public double Get_maxX() { return Math.Max(P1.Max(p => p.PsX), P2.Max(p => p.PsX)); }
        public double Get_maxY() { return Math.Max(P1.Max(p => p.PsY), P2.Max(p => p.PsY)); }
        /// <summary>
        /// Sums each distinct endpoint once and divides by the count of distinct points. Duplicates
        /// are detected by List.Contains, which uses Equals (name plus coordinates at five
        /// decimals). For example, P1 = [A, B] and P2 = [B, C] gives (A + B + C) / 3. P2 must be at
        /// least as long as P1, and with no points the division by zero yields NaN coordinates.
        /// </summary>
        public Points Get_center()
        {
            List<Points> all = new();
            Points points = new(0d, 0d, 0d);
            for (int j = 0; j < P1.Count; j++)
            {
                if (!all.Contains(P1[j])) {all.Add(P1[j]);points += P1[j]; }
                if (!all.Contains(P2[j])) { all.Add(P2[j]); points += P2[j]; }
            }
            points /= all.Count;
            return points;
        }
    }
    [Serializable]
    public class Points : IEquatable<Points>, ICloneable
    {
        public string Name;
        public double PsX;
        public double PsY;
        public double PsZ;
        /// <summary>
        /// The field initializer runs before any constructor body, so rounding constructors always
        /// round to 4 decimals unless this value is changed afterwards.
        /// </summary>
        public int decimales = 4;
        public Points() { }
        public Points(string name,double X, double Y,double Z, bool round=true)
        {
            Name = name;
            if (round)
            {
                PsX = Math.Round(X, decimales);
                PsY = Math.Round(Y, decimales);
                PsZ = Math.Round(Z, decimales);
            }
            else
            {
                PsX = X;
                PsY = Y;
                PsZ = Z;
            }
        }
        public Points(double X, double Y,double Z, bool round = true)
        {
            if (round)
            {
                PsX = Math.Round(X, decimales);
                PsY = Math.Round(Y, decimales);
                PsZ = Math.Round(Z, decimales);
            }
            else
            {
                PsX = X;
                PsY = Y;
                PsZ = Z;
            }
        }
        /// <summary>
        /// The two-coordinate overload leaves PsZ at 0 and Name null.
        /// </summary>
        public Points(double X, double Y, bool round = true)
        {
            if (round)
            {
                PsX = Math.Round(X, decimales);
                PsY = Math.Round(Y, decimales);
            }
            else
            {
                PsX = X;
                PsY = Y;
            }
        }
        public double Modulus() { return Math.Sqrt(PsX * PsX + PsY * PsY + PsZ * PsZ); }

        /// <summary>
        /// FindIndex returns -1 when no stored point has this name.
        /// </summary>
        public static int Get_detailing_point_ind(string name) { return Data_Static.points.FindIndex(p => p.Name == name); }
        /// <summary>
        /// Exact match between stored coordinates narrowed to float and the float components.
        /// Returns -1 when nothing matches.
        /// </summary>
        public static int Get_detailing_point_ind(Vector3 po) { return Data_Static.points.FindIndex(p => (float)p.PsX == po.x && (float)p.PsY == po.y && (float)p.PsZ == po.z); }
        public static string Get_detailing_point_name(Vector3 po) { return Data_Static.points[Data_Static.points.FindIndex(p => (float)p.PsX == po.x && (float)p.PsY == po.y && (float)p.PsZ == po.z)].Name; }
        /// <summary>
        /// The subtraction operator rounds the difference to four decimals before the length is
        /// taken.
        /// </summary>
        public static double Distance(Points p1, Points p2) { return (p2 - p1).Modulus(); }
        public static List<double> Get_Maxs_Mins(double elevation_min, double elevation_max)
        {
            double MaxX = -9999999999, MaxY = -9999999999, MaxZ = -9999999999;
            double MinX = 9999999999, MinY = 9999999999, MinZ = 9999999999;
            List<double> a;
            a = new();
            a.Add(MaxX);
            a.Add(MaxY);
            a.Add(MaxZ);
            a.Add(MinX);
            a.Add(MinY);
            a.Add(MinZ);
            return a;
        }
        /// <summary>
        /// Same test as Equals, but with a caller-chosen number of decimals. Names must match
        /// exactly, so an unnamed point produced by an operator never matches a named one.
        /// </summary>
        public bool compare(Points Point, int round)
        {
            return Name == Point.Name && Math.Round(PsX, round) == Math.Round(Point.PsX, round) && Math.Round(PsY, round) == Math.Round(Point.PsY, round) && Math.Round(PsZ, round) == Math.Round(Point.PsZ, round);
        }
        /// <summary>
        /// Compares at five decimals while rounding constructors store at four, so two rounded
        /// points match exactly when their stored values agree. Being IEquatable, this method is
        /// what List.Contains and IndexOf use for Points.
        /// </summary>
        public bool Equals(Points Point)
        {
            int round = 5;
            return Name == Point.Name && Math.Round(PsX, round) == Math.Round(Point.PsX, round) && Math.Round(PsY, round) == Math.Round(Point.PsY, round) && Math.Round(PsZ, round) == Math.Round(Point.PsZ, round);
        }
        public object Clone()
        {
            // A shallow copy is sufficient because every field is a value type or an immutable
            // string.
            return MemberwiseClone();
        }
        /// <summary>
        /// The conversions to Vector2 and Vector3 narrow each double to float. Converting back
        /// through the Points constructors then re-rounds the values to four decimals, with no
        /// name.
        /// </summary>
        static public implicit operator Vector2(Points p) { return new Vector2((float)p.PsX, (float)p.PsY); }
        static public implicit operator Vector3(Points p) { return new Vector3((float)p.PsX, (float)p.PsY, (float)p.PsZ); }
        static public implicit operator Points(Vector2 p) { return new Points(p.x, p.y); }
        static public implicit operator Points(Vector3 p) { return new Points(p.x, p.y, p.z); }

        static public Vector2 operator +(Vector2 p1, Points p2) { return new Vector2(p1.x + (float)p2.PsX, p1.y + (float)p2.PsY); }
        static public Vector2 operator +(Points p1, Vector2 p2) { return new Vector2((float)p1.PsX + p2.x, (float)p1.PsY + p2.y); }
        /// <summary>
        /// Every Points operator builds its result through a rounding constructor, so results carry
        /// no name and are rounded to four decimals.
        /// </summary>
        static public Points operator +(Points p1, Points p2) { return new Points(p1.PsX + p2.PsX, p1.PsY + p2.PsY, p1.PsZ + p2.PsZ); }

        static public Vector2 operator -(Vector2 p1, Points p2) { return new Vector2(p1.x - (float)p2.PsX, p1.y - (float)p2.PsY); }
        static public Vector2 operator -(Points p1, Vector2 p2) { return new Vector2((float)p1.PsX - p2.x, (float)p1.PsY - p2.y); }
        static public Points operator -(Points p1, Points p2) { return new Points(p1.PsX - p2.PsX, p1.PsY - p2.PsY, p1.PsZ - p2.PsZ); }
        static public Points operator *(Points p1, double d) { return new Points(p1.PsX * d, p1.PsY * d, p1.PsZ * d); }
        static public Points operator /(Points p1, double d) { return new Points(p1.PsX / d, p1.PsY / d, p1.PsZ / d); }

    }
    public static class Geometrycs
    {
        /// <summary>
        /// Bare 2D coordinates used by the intersection routines, avoiding Points' rounding and
        /// naming.
        /// </summary>
        private struct Pt
        {
            public double x, y;
        };
        /// <summary>
        /// Assumes p, q and r are already collinear, and only checks that q lies within the
        /// bounding box of segment pr.
        /// </summary>
        static bool onSegment(Pt p, Pt q, Pt r)
        {
            if (q.x <= Math.Max(p.x, r.x) && q.x >= Math.Min(p.x, r.x) &&
                q.y <= Math.Max(p.y, r.y) && q.y >= Math.Min(p.y, r.y))
                return true;
            return false;
        }
        /// <summary>
        /// Sign of the cross product of pq and qr: 0 for collinear, 1 for clockwise, 2 for
        /// counterclockwise. For example, p(0,0), q(1,0), r(1,1) gives val = -1, which is
        /// counterclockwise (2).
        /// </summary>
        static int orientation(Pt p, Pt q, Pt r)
        {
            double val = (q.y - p.y) * (r.x - q.x) -
                      (q.x - p.x) * (r.y - q.y);
            if (val == 0) return 0;
            return (val > 0) ? 1 : 2;
        }
        /// <summary>
        /// General case: each segment's endpoints lie on opposite sides of the other segment. The
        /// four collinear checks then handle endpoints that touch or overlap the other segment.
        /// </summary>
        static bool doIntersect(Pt p1, Pt q1, Pt p2, Pt q2)
        {
            int o1 = orientation(p1, q1, p2);
            int o2 = orientation(p1, q1, q2);
            int o3 = orientation(p2, q2, p1);
            int o4 = orientation(p2, q2, q1);
            if (o1 != o2 && o3 != o4)
                return true;
            if (o1 == 0 && onSegment(p1, p2, q1)) return true;
            if (o2 == 0 && onSegment(p1, q2, q1)) return true;
            if (o3 == 0 && onSegment(p2, p1, q2)) return true;
            if (o4 == 0 && onSegment(p2, q1, q2)) return true;
            return false;
        }

        /// <summary>
        /// Ray-casting test. A segment from P to a point just beyond the polygon's bounding box is
        /// counted against every edge, and an odd number of crossings means inside. The ray runs
        /// across the narrower bounding-box extent, horizontally when the X span is smaller than
        /// the Y span, otherwise vertically.
        /// </summary>
        public static bool Point_Inside_Area(double[] Pol_X, double[] Pol_Y, double P_X, double P_Y)
        {
            int n = Pol_X.Length;
            List<Pt> polygon = new();
            Pt p = new();
            p.x = P_X;
            p.y = P_Y;
            Pt extreme = new();
            if(Pol_X.Max() - Pol_X.Min() < Pol_Y.Max() - Pol_Y.Min())
            {
                extreme.x = Pol_X.Max() + 1;
                extreme.y = p.y;
            }
            else
            {
                extreme.x = p.x;
                extreme.y = Pol_Y.Max() + 1;
            }

            Pt p1;
            // Fewer than three vertices cannot enclose an area, so the test reports outside.
            if (n < 3) return false;
            for (int i = 0; i < Pol_X.Length; i++) { p1.x = Pol_X[i]; p1.y = Pol_Y[i]; polygon.Add(p1); }
            int count = 0, i1 = 0;
            do
            {
                int next = (i1 + 1) % n;
                if (doIntersect(polygon[i1], polygon[next], p, extreme))
                {
                    // When P is collinear with a crossed edge, the answer is decided immediately
                    // by whether P lies on that edge, so boundary points count as inside.
                    if (orientation(polygon[i1], p, polygon[next]) == 0)
                        return onSegment(polygon[i1], p, polygon[next]);

                    count++;
                }
                i1 = next;
            } while (i1 != 0);
            return (count % 2 == 1);
        }

        /// <summary>
        /// Returns true as soon as any vertex of the second polygon lies inside or on the first;
        /// only vertices are tested.
        /// </summary>
        public static bool Points_Inside_Area(double[] POL1_X, double[] POL1_Y, double[] POL2_X, double[] POL2_Y)
        {
            for (int i=0; i<POL2_X.Length;i++) { if (Point_Inside_Area(POL1_X, POL1_Y, POL2_X[i], POL2_Y[i])) { return true; } }
            return false;
        }
        /// <summary>
        /// Atan2 returns values in (-π, π]; adding 2π for negative Y maps the result to [0, 2π).
        /// For example, (0, -1) gives -π/2 + 2π = 3π/2.
        /// </summary>
        public static double Get_Angle(Points vec)
        {
            double angle = Math.Atan2(vec.PsY, vec.PsX);
            if (vec.PsY < 0) { angle += 2 * Math.PI; }
            return angle;
        }
        /// <summary>
        /// Direction from a to b in degrees, in (-180, 180].
        /// </summary>
        public static double GetAngle(Points a, Points b) { return Math.Atan2(b.PsY - a.PsY, b.PsX - a.PsX) * 180 / Math.PI; }
        /// <summary>
        /// Counterclockwise rotation by angle degrees. The result is a new, unnamed point with Z =
        /// 0, rounded to four decimals, so rotating (1, 0) by 90 gives exactly (0, 1).
        /// </summary>
        public static Points Rotar_vector(Points p, double angle)
        {
            double theta = Math.PI * angle / 180;
            double sinma = Math.Sin(theta);
            double cosma = Math.Cos(theta);
            double oldx = p.PsX;
            double oldy = p.PsY;
            p = new(oldx * cosma - oldy * sinma, oldx * sinma + oldy * cosma);
            return p;
        }
        /// <summary>
        /// Same rotation, taking radians when radianes is true and degrees otherwise.
        /// </summary>
        public static Points Rotar_vector(Points p, double value, bool radianes)
        {
            if (!radianes) {value = Math.PI * value / 180;}
            double sinma = Math.Sin(value);
            double cosma = Math.Cos(value);
            double oldx = p.PsX;
            double oldy = p.PsY;
            p = new(oldx * cosma - oldy * sinma, oldx * sinma + oldy * cosma);
            return p;
        }
        /// <summary>
        /// Tie spacing is the tie area divided by the required area per unit length. When espacio
        /// is passed as 0, the spacing is additionally capped at a quarter of width and of height.
        /// It is then capped at six times each diameter and at Parameters.max_tie_spacing_col. The
        /// floor min applies only if the spacing exceeded 0.1 before these diameter caps. Example:
        /// 0.0004 / 0.002 = 0.2, capped by width 0.4 to 0.1, so inicio stays false; 6 × 0.016 =
        /// 0.096 then stands even when min is 0.1.
        /// </summary>
        public static double espaciamientoestriboscol(double espacio, double width, double height, double Area_Estribos, double Arearequerida, double RCdiam, double REdiam, double min)
        {
            // A zero requirement is replaced by a tiny value so the division yields a huge spacing
            // that the caps below reduce, instead of infinity.
            if (Arearequerida == 0) { Arearequerida = 0.000000000001; }
            if (espacio == 0)
            {
                espacio = Area_Estribos / Arearequerida;
                if (espacio > width / 4) { espacio = width / 4; }
                if (espacio > height / 4) { espacio = height / 4; }
            }
            else
            {
                espacio = Area_Estribos / Arearequerida;
            }
            bool inicio = false;
            if (espacio > 0.1) { inicio = true; }
            if (espacio > RCdiam * 6) { espacio = RCdiam * 6; }
            if (espacio > REdiam * 6) { espacio = REdiam * 6; }
            if (espacio > Parameters.max_tie_spacing_col) { espacio = Parameters.max_tie_spacing_col; }
            if (espacio < min && inicio) { espacio = min; }
            return espacio;
        }

        /// <summary>
        /// Rounds down to a multiple of mult, e.g. 0.237 with mult 0.05 gives floor(4.74) × 0.05 =
        /// 0.2. A zero multiple falls back to 0.01.
        /// </summary>
        public static double redondearabajo(double redond, double mult)
        {
            if (mult == 0) { mult = 0.01; }
            redond = redond / mult;
            redond = Math.Floor(redond);
            redond = redond * mult;
            return redond;
        }
        /// <summary>
        /// Rounds up to a multiple of mult, e.g. 0.237 with 0.05 gives 0.25.
        /// </summary>
        public static double redondeararriba(double redond, double mult)
        {
            if (mult == 0) { mult = 0.01; }
            redond = redond / mult;
            redond = Math.Ceiling(redond);
            redond = redond * mult;
            return redond;
        }
        /// <summary>
        /// Rounds to the nearest multiple using Math.Round's default banker's rounding, so an exact
        /// half goes to the even multiple.
        /// </summary>
        public static double redondear(double redond, double mult)
        {
            if (mult == 0) { mult = 0.01; }
            redond = redond / mult;
            redond = Math.Round(redond);
            redond = redond * mult;
            return redond;
        }
        public static double GetDeterminant(double x1, double y1, double x2, double y2)
        {
            return x1 * y2 - x2 * y1;
        }
        /// <summary>
        /// Shoelace formula, giving a signed area that is positive for counterclockwise vertex
        /// order. For example, the square (0,0), (1,0), (1,1), (0,1) sums 0 + 0 + 1 + 1 = 2, so its
        /// area is 1. Fewer than three points give 0.
        /// </summary>
        public static double GetArea(List<Points> pts)
        {
            if (pts.Count >= 3)
            {
                double area = GetDeterminant(pts[pts.Count - 1].PsX, pts[pts.Count - 1].PsY, pts[0].PsX, pts[0].PsY);
                for (int i = 1; i < pts.Count; i++)
                {
                    area += GetDeterminant(pts[i - 1].PsX, pts[i - 1].PsY,
                    pts[i].PsX, pts[i].PsY);
                }
                return area / 2d;
            }
            else
            {
                return 0;
            }
        }

    }
    public static class Desing_Code_Checks
    {
        /// <summary>
        /// Returns the largest of L0 / 6, width, height and Parameters.min_l0. For example, L0 =
        /// 3.0, width 0.4 and height 0.6 give 0.6.
        /// </summary>
        public static double Longitud_Confinamiento_Columnas(double L0, double width, double height)
        {
            L0 = L0 / 6;
            if (L0 < width) { L0 = width; }
            if (L0 < height) { L0 = height; }
            if (L0 < Parameters.min_l0) { L0 = Parameters.min_l0; }
            return L0;
        }

    }
}
namespace Lean.Touch
{
	/// <summary>This component rotates its transform around the Z axis by the current angle.</summary>
	[ExecuteInEditMode]
	[HelpURL("http://docs.example/Documentation/LeanTouch#LeanCanvasArrow")]
	public class LeanCanvasArrow : MonoBehaviour
	{
        /// <summary>The current angle</summary>
        [Tooltip("The current angle")]
        public float Angle;

        /// <summary>This method allows you to set the <b>Angle</b> from a direction.</summary>
        public void RotateToDelta(Vector2 delta)
        {
            // Arguments are passed as (x, y), so the angle is measured from +Y toward +X. Delta
            // (1, 0) gives 90 and delta (0, 1) gives 0.
            Angle = Mathf.Atan2(delta.x, delta.y) * Mathf.Rad2Deg;
        }

        protected virtual void Update()
        {
            // Rotating by -Angle around Z turns an arrow that points up at rest to face the delta
            // direction. This runs every frame, in the editor as well, so it overwrites any other
            // rotation applied to this transform.
            transform.rotation = Quaternion.Euler(0.0f, 0.0f, -Angle);
        }
    }
}
namespace Lean.Touch
{
	/// <summary>Destroy the current GameObject after the specified amount of time.</summary>
	[HelpURL("http://docs.example/Documentation/LeanTouch#LeanDestroy")]
	public class LeanDestroy : MonoBehaviour
	{
		/// <summary>The amount of seconds remaining before this GameObject gets destroyed.</summary>
		[Tooltip("The amount of seconds remaining before this GameObject gets destroyed.")]
		public float Seconds = 1.0f;

		/// <summary>
		/// Counts down by frame time. A starting value of zero or less destroys the object on its
		/// first Update.
		/// </summary>
		protected virtual void Update()
		{
			Seconds -= Time.deltaTime;

			if (Seconds <= 0.0f)
			{
				DestroyNow();
			}
		}

		public void DestroyNow()
		{
			// Unity's Destroy takes effect at the end of the frame, so Update may call this again
			// in the same frame before the object is gone.
			Destroy(gameObject);
		}

    }
}
namespace Lean.Touch
{
	/// <summary>This base class links data to a finger.</summary>
	public abstract class LeanFingerData
	{
		/// <summary>The finger this data relates to.</summary>
		public LeanFinger Finger;
		
		/// <summary>This method allows you to search a list of <b>LeanFingerData</b> and try to find data relating to the specified <b>finger</b>.</summary>
		public static T Find<T>(ref List<T> fingerDatas, LeanFinger finger)
			where T : LeanFingerData, new()
		{
			// Make sure the users list exists
			if (fingerDatas == null)
			{
				// The list is passed by ref, so the caller's field is replaced with the new empty
				// list.
				fingerDatas = new List<T>();
			}

			// Find user?
			for (var i = fingerDatas.Count - 1; i >= 0; i--)
			{
				// Scanning from the end returns the most recently added record when several match
				// the same finger.
				var fingerData = fingerDatas[i];

				// The finger is matched with ==, not by any identifier.
				if (fingerData.Finger == finger)
				{
					return fingerData;
				}
			}
			
			// Fail
			return default(T);
		}

		/// <summary>This method allows you to search a list of <b>LeanFingerData</b> and try to find data relating to the specified <b>finger</b>. If none is found then new data will be created.</summary>
		public static T FindOrCreate<T>(ref List<T> fingerDatas, LeanFinger finger)
			where T : LeanFingerData, new()
		{
			// Make sure the users list exists
			if (fingerDatas == null)
			{
				// As in Find, a null list is created in place through the ref parameter so the new
				// record has somewhere to go.
				fingerDatas = new List<T>();
			}

			// Find user?
			for (var i = fingerDatas.Count - 1; i >= 0; i--)
			{
				var fingerData = fingerDatas[i];

				if (fingerData.Finger == finger)
				{
					// An existing record is reused, so repeated calls for the same finger never
					// add duplicates.
					return fingerData;
				}
			}
			
			// Create new state?
			var newFingerData = new T();

			newFingerData.Finger = finger;

			fingerDatas.Add(newFingerData);

			return newFingerData;
		}
	}
}
