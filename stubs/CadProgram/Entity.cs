// Stand-in for the CAD program: entities of its in-memory drawing and their edits.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.AutoCAD.Interop.Common;

namespace CadProgram
{
    public abstract class Entity : CadObject, AcadEntity
    {
        private object layer = "0";

        public object Layer
        {
            get => layer;
            set
            {
                if (Doc != null && Doc.Layers.Find(Convert.ToString(value)) == null) throw new ArgumentException("Layer not found: " + value);
                layer = Convert.ToString(value);
            }
        }

        public object color { get; set; } = 256;
        public object Linetype { get; set; } = "ByLayer";
        public object LinetypeScale { get; set; } = 1.0;
        public object Lineweight { get; set; } = -1;
        public object Material { get; set; } = "ByLayer";
        public object PlotStyleName { get; set; } = "ByLayer";
        public object Visible { get; set; } = true;
        public object EntityTranparency { get; set; } = "ByLayer";
        public string EntityName => ObjectName;
        /// <summary>
        /// Derived from a hash of the object name, unlike AutoCAD, which gives a fixed entity-type
        /// number for each kind of entity.
        /// </summary>
        public int EntityType => ObjectName.GetHashCode() & 0xFF;

        internal Block Space => Owner as Block;

        /// <summary>Maps the entity's geometry through a plane transformation.</summary>
        internal abstract void Transform(Xf m);

        /// <summary>Corner points used for the bounding box.</summary>
        internal abstract IEnumerable<double[]> Extent();

        internal virtual Entity Clone()
        {
            var c = (Entity)MemberwiseClone();
            c.Handle = null;
            return c;
        }

        internal void Box(out double[] lo, out double[] hi)
        {
            var pts = Extent().ToList();
            lo = new[] { pts.Min(p => p[0]), pts.Min(p => p[1]), 0 };
            hi = new[] { pts.Max(p => p[0]), pts.Max(p => p[1]), 0 };
        }

        /// <summary>Entities handed in as one entity or an array of them.</summary>
        internal static List<Entity> List(object objects)
        {
            if (objects is Entity one) return new List<Entity> { one };
            if (objects is IEnumerable many && !(objects is string))
                return many.Cast<object>().Select(o => o as Entity ?? throw new ArgumentException("Not an entity of the drawing")).ToList();
            throw new ArgumentException("Expected an entity or an array of entities");
        }

        private Entity CopyInSpace(Xf m)
        {
            var c = Clone();
            c.Transform(m);
            Space.Append(c);
            return c;
        }

        public object Copy() => CopyInSpace(Xf.Translate(0, 0));

        public void Move(object FromPoint, object ToPoint)
        {
            var a = G.Pt(FromPoint);
            var b = G.Pt(ToPoint);
            Transform(Xf.Translate(b[0] - a[0], b[1] - a[1]));
        }

        public void Rotate(object BasePoint, object RotationAngle) => Transform(Xf.Rotate(G.Pt(BasePoint), G.Num(RotationAngle)));

        public void ScaleEntity(object BasePoint, object ScaleFactor)
        {
            double s = G.Num(ScaleFactor);
            if (s <= 0) throw new ArgumentException("Scale factor must be positive");
            Transform(Xf.Scale(G.Pt(BasePoint), s));
        }

        /// <summary>Makes a mirrored copy; the entity itself stays.</summary>
        public object Mirror(object Point1, object Point2) => CopyInSpace(Xf.Mirror(G.Pt(Point1), G.Pt(Point2)));

        /// <summary>Mirror about a plane; only planes standing on the drawing plane are taken.</summary>
        public object Mirror3D(object Point1, object Point2, object point3)
        {
            double[] a = G.Pt(Point1), b = G.Pt(Point2), c = G.Pt(point3);
            double ux = b[0] - a[0], uy = b[1] - a[1], uz = b[2] - a[2], vx = c[0] - a[0], vy = c[1] - a[1], vz = c[2] - a[2];
            double nx = uy * vz - uz * vy, ny = uz * vx - ux * vz, nz = ux * vy - uy * vx;
            // Only planes perpendicular to the drawing plane are accepted here, while AutoCAD
            // mirrors about any plane. The horizontal part of the normal (nx, ny) is turned a
            // quarter turn to give a second point on the mirror line through a.
            if (Math.Abs(nz) > G.Tol || nx == 0 && ny == 0) throw new ArgumentException("Mirror plane must stand on the drawing plane");
            return CopyInSpace(Xf.Mirror(a, new[] { a[0] - ny, a[1] + nx, 0 }));
        }

        /// <summary>Rotation about an axis; only axes square to the drawing plane are taken.</summary>
        public void Rotate3D(object Point1, object Point2, object RotationAngle)
        {
            double[] a = G.Pt(Point1), b = G.Pt(Point2);
            // Only an axis perpendicular to the drawing plane is accepted, while AutoCAD rotates
            // about any axis. Whether b lies above or below a sets the sign of the angle.
            if (!G.Same(a, b) || a[2] == b[2]) throw new ArgumentException("Axis must be square to the drawing plane");
            Transform(Xf.Rotate(a, Math.Sign(b[2] - a[2]) * G.Num(RotationAngle)));
        }

        /// <summary>n - 1 copies spread evenly over the angle about the centre; the sign gives the direction.</summary>
        public object ArrayPolar(object NumberOfObjects, object AngleToFill, object CenterPoint)
        {
            int n = G.Int(NumberOfObjects);
            double fill = G.Num(AngleToFill);
            if (n < 1 || fill == 0 && n > 1) throw new ArgumentException("Polar array needs a count and an angle");
            double step = Math.Abs(Math.Abs(fill) - 2 * Math.PI) < G.Tol ? fill / n : fill / Math.Max(1, n - 1);
            var c = G.Pt(CenterPoint);
            return Enumerable.Range(1, n - 1).Select(i => (object)CopyInSpace(Xf.Rotate(c, i * step))).ToArray();
        }

        /// <summary>Rows along Y and columns along X; every cell but the first gets a copy.</summary>
        public object ArrayRectangular(object NumberOfRows, object NumberOfColumns, object NumberOfLevels, object DistBetweenRows, object DistBetweenCols, object DistBetweenLevels)
        {
            int rows = G.Int(NumberOfRows), cols = G.Int(NumberOfColumns), levels = Math.Max(1, G.Int(NumberOfLevels));
            if (rows < 1 || cols < 1 || rows * cols * levels == 1) throw new ArgumentException("Rectangular array needs more than one cell");
            var copies = new List<object>();
            for (int l = 0; l < levels; l++)
                for (int r = 0; r < rows; r++)
                    for (int k = 0; k < cols; k++)
                        if (r + k + l > 0) copies.Add(CopyInSpace(Xf.Translate(k * G.Num(DistBetweenCols), r * G.Num(DistBetweenRows))));
            return copies.ToArray();
        }

        public void GetBoundingBox(out object MinPoint, out object MaxPoint)
        {
            Box(out var lo, out var hi);
            MinPoint = lo;
            MaxPoint = hi;
        }

        /// <summary>
        /// Does nothing in this stub, unlike AutoCAD, which changes the entity's highlight state on
        /// screen.
        /// </summary>
        public void Highlight(object HighlightFlag)
        {
        }

        /// <summary>
        /// Does nothing in this stub, unlike AutoCAD, which redraws the entity.
        /// </summary>
        public void Update()
        {
        }

        public override void Delete()
        {
            Space?.Entities.Remove(this);
            foreach (var g in Doc.Groups.Items) g.Members.Remove(this);
            base.Delete();
        }
    }

    public class Line : Entity
    {
        internal double[] P1, P2;
        public override string ObjectName => "AcDbLineClass";
        public object StartPoint { get => G.Copy(P1); set => P1 = G.Pt(value); }
        public object EndPoint { get => G.Copy(P2); set => P2 = G.Pt(value); }
        public double Length => G.Dist(P1, P2);

        internal override void Transform(Xf m)
        {
            P1 = m.Apply(P1);
            P2 = m.Apply(P2);
        }

        internal override IEnumerable<double[]> Extent() => new[] { P1, P2 };

        /// <summary>A parallel line at the distance, to the left of the line's direction.</summary>
        public object Offset(object Distance)
        {
            // Returns the single new entity, unlike AutoCAD, whose Offset returns an array of new
            // entities. The Circle and Arc versions below do the same. The shift is the unit left
            // normal of P1 to P2 times d.
            double d = G.Num(Distance), l = Length;
            var c = (Line)Clone();
            c.Transform(Xf.Translate(-(P2[1] - P1[1]) / l * d, (P2[0] - P1[0]) / l * d));
            Space.Append(c);
            return c;
        }
    }

    public class Circle : Entity
    {
        internal double[] C;
        internal double R;
        public override string ObjectName => "AcDbCircle";
        public object Center { get => G.Copy(C); set => C = G.Pt(value); }
        public object Radius { get => R; set => R = Positive(G.Num(value)); }
        public object Diameter { get => 2 * R; set => R = Positive(G.Num(value) / 2); }
        public object Circumference { get => 2 * Math.PI * R; set => R = Positive(G.Num(value) / (2 * Math.PI)); }
        public object Area { get => Math.PI * R * R; set => R = Positive(Math.Sqrt(G.Num(value) / Math.PI)); }

        internal static double Positive(double v) => v > 0 ? v : throw new ArgumentException("Value must be positive");

        internal override void Transform(Xf m)
        {
            C = m.Apply(C);
            R *= m.Factor;
        }

        internal override IEnumerable<double[]> Extent() => new[] { new[] { C[0] - R, C[1] - R }, new[] { C[0] + R, C[1] + R } };

        /// <summary>A concentric circle with the radius grown by the distance.</summary>
        public object Offset(object Distance)
        {
            var c = (Circle)Clone();
            c.R = Positive(R + G.Num(Distance));
            Space.Append(c);
            return c;
        }
    }

    public class Arc : Entity
    {
        internal double[] C;
        internal double R, A0, A1;
        public override string ObjectName => "AcDbArcClass";
        public object Center { get => G.Copy(C); set => C = G.Pt(value); }
        public object Radius { get => R; set => R = Circle.Positive(G.Num(value)); }
        public object StartAngle { get => A0; set => A0 = G.Norm(G.Num(value)); }
        public object EndAngle { get => A1; set => A1 = G.Norm(G.Num(value)); }
        internal double Sweep => G.Norm(A1 - A0);
        public double ArcLength => R * Sweep;
        public double Area => R * R / 2 * (Sweep - Math.Sin(Sweep));
        public object StartPoint => G.Polar(C, R, A0);
        public object EndPoint => G.Polar(C, R, A1);

        internal override void Transform(Xf m)
        {
            double a0 = m.MapAngle(A0), a1 = m.MapAngle(A1);
            C = m.Apply(C);
            R *= m.Factor;
            A0 = G.Norm(m.Flips ? a1 : a0);
            A1 = G.Norm(m.Flips ? a0 : a1);
        }

        internal override IEnumerable<double[]> Extent()
        {
            yield return G.Polar(C, R, A0);
            yield return G.Polar(C, R, A1);
            for (int q = 0; q < 4; q++)
                if (G.Norm(q * Math.PI / 2 - A0) <= Sweep) yield return G.Polar(C, R, q * Math.PI / 2);
        }

        /// <summary>A concentric arc with the radius grown by the distance.</summary>
        public object Offset(object Distance)
        {
            var c = (Arc)Clone();
            c.R = Circle.Positive(R + G.Num(Distance));
            Space.Append(c);
            return c;
        }
    }

    public class Point : Entity
    {
        internal double[] P;
        public override string ObjectName => "AcDbPoint";
        public object Coordinates { get => G.Copy(P); set => P = G.Pt(value); }
        internal override void Transform(Xf m) => P = m.Apply(P);
        internal override IEnumerable<double[]> Extent() => new[] { P };
    }

    /// <summary>A polyline through vertices given as x, y, z triples.</summary>
    public class Polyline : Entity
    {
        internal List<double[]> V = new List<double[]>();
        public override string ObjectName => "AcDbPolyline";

        public object Coordinates
        {
            get => V.SelectMany(p => p).ToArray();
            set
            {
                var f = ((IList)value).Cast<object>().Select(G.Num).ToArray();
                if (f.Length < 6 || f.Length % 3 != 0) throw new ArgumentException("Vertices are x, y, z triples");
                V = Enumerable.Range(0, f.Length / 3).Select(i => new[] { f[3 * i], f[3 * i + 1], f[3 * i + 2] }).ToList();
            }
        }

        public double Length => Enumerable.Range(1, V.Count - 1).Sum(i => G.Dist(V[i - 1], V[i]));
        internal override void Transform(Xf m) => V = V.Select(m.Apply).ToList();
        internal override IEnumerable<double[]> Extent() => V;
    }

    public class Xline : Entity
    {
        internal double[] P1, P2;
        public override string ObjectName => "AcDbXline";

        internal override void Transform(Xf m)
        {
            P1 = m.Apply(P1);
            P2 = m.Apply(P2);
        }

        internal override IEnumerable<double[]> Extent() => new[] { P1, P2 };
    }

    /// <summary>What text and multiline text share.</summary>
    public abstract class TextEntity : Entity
    {
        internal double[] P;
        internal double H = 2.5, Rot;
        private object style = "Standard";
        public object TextString { get; set; } = "";
        public object StyleName { get => style; set => style = Doc.TextStyles.Find(Convert.ToString(value)) != null ? Convert.ToString(value) : throw new ArgumentException("Text style not found: " + value); }
        public object Height { get => H; set => H = Circle.Positive(G.Num(value)); }
        public object Rotation { get => Rot; set => Rot = G.Num(value); }
        public object InsertionPoint { get => G.Copy(P); set => P = G.Pt(value); }
        public object ScaleFactor { get; set; } = 1.0;

        internal override void Transform(Xf m)
        {
            Rot = m.MapAngle(Rot);
            P = m.Apply(P);
            H *= m.Factor;
        }

        /// <summary>The rectangle of the text from its insertion point, rotated with it.</summary>
        internal IEnumerable<double[]> Corners(double width, double height)
        {
            var m = Xf.Insert(P, Rot, 1, 1);
            return new[] { P, m.Apply(new[] { width, 0.0 }), m.Apply(new[] { width, height }), m.Apply(new[] { 0.0, height }) };
        }
    }

    public class Text : TextEntity
    {
        public override string ObjectName => "AcDbText";
        public object TextAlignmentPoint { get; set; } = new double[3];
        public object Alignment { get; set; } = 0;
        public object HorizontalAlignment { get; set; } = 0;
        public object VerticalAlignment { get; set; } = 0;
        public object Backward { get; set; } = false;
        public object UpsideDown { get; set; } = false;
        public object ObliqueAngle { get; set; } = 0.0;
        public object Thickness { get; set; } = 0.0;
        public object TextGenerationFlag { get; set; } = 0;

        internal override IEnumerable<double[]> Extent() => Corners(Convert.ToString(TextString).Length * H * G.Num(ScaleFactor), H);
    }

    public class MText : TextEntity
    {
        internal double W;
        public override string ObjectName => "AcDbMText";
        public object Width { get => W; set => W = G.Num(value); }
        public object BackgroundFill { get; set; } = false;
        public object LineSpacingDistance { get; set; } = 2.5 * 5 / 3;
        public object LineSpacingFactor { get; set; } = 1.0;

        internal override void Transform(Xf m)
        {
            base.Transform(m);
            W *= m.Factor;
        }

        /// <summary>The text hangs down from its insertion point, one line per line break.</summary>
        internal override IEnumerable<double[]> Extent() => Corners(W, -Convert.ToString(TextString).Split('\n').Length * G.Num(LineSpacingDistance));
    }
}
