/*
 * Turns one concrete column, made of stacked frame segments named by their Unique strings, into 2D
 * elevation geometry where x runs across the column centred on zero and y is node elevation. The
 * constructor reads each segment from the shared Data_Static tables to size the section, match
 * grid names and lay out ties. Change_ties and Update_ties later recompute one segment's ties
 * using the same end-distance rules. The contour, footing and rebar methods read node elevations
 * and tie positions back from those tables, so every Unique must be present in Data_Static.Frames.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using static Main_clases.Detailing;

namespace Main_clases
{

    [Serializable]
    public class Structural_Column
    {
        public Points Pos;
        /// <summary>
        /// Index 0 is treated as the lowest segment: only it gets the Df extension and
        /// DistPrimerTie_Bot, and only the last entry can get DistLastTie_Top.
        /// </summary>
        public List<string> Uniques = new List<string>();
        public bool draw = true;
        public string grid_1;
        public string grid_2;
        public double DistPrimerTie_Bot = .1;
        /// <summary>
        /// Used only for the last segment, and only when that segment has a nonzero LenghtoffsetJ.
        /// </summary>
        public double DistLastTie_Top = .2;
        public double DistPrimerTie_1 = .05;
        /// <summary>
        /// Starts at zero. For a segment with no J offset, Math.Max(DistPrimertie_2, cover)
        /// therefore yields cover (0.04) unless this field is set.
        /// </summary>
        public double DistPrimertie_2;
        /// <summary>
        /// Df lengthens the first segment's tie layout and sets the footing depth in ZapataContour.
        /// B is the footing projection on each side and Esp is the footing thickness.
        /// </summary>
        public double Df = 1, B = 1, L = 1, Esp = .3;
        public double Width = 0.6;
        public double Height = 0.6;
        /// <summary>
        /// The constructor replaces this with half the larger section dimension, e.g. 0.3 for a 0.6
        /// x 0.4 section. The rebar methods use it as the hook leg length.
        /// </summary>
        public double saliente = 0.4f;
        public double cover = .04;
        /// <summary>
        /// Leaves every field at its initializer value, with Pos null and Uniques empty.
        /// </summary>
        public Structural_Column()
        {
        }
        public Structural_Column(List<string> uniques, Points posicion)
        {
            Uniques = uniques;
            Pos = posicion;
            var height = 0.0;
            var width = 0.0;
            for (int i = 0; i < Uniques.Count; i++)
            {
                // FindIndex returns -1 for an unknown Unique, and indexing Frames with -1 throws,
                // so each entry must exist.
                var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[i]);
                var section = Data_Static.frame_Sections.Get_Section_other(Data_Static.Frames[ind].Prop, Data_Static.Frames[ind].Prop_type);
                // Even quarter-turns keep the section axes and odd ones swap them. Angle 90 gives
                // 1 (swap), 180 gives 2 (keep), and -90 gives -1, whose remainder is nonzero
                // (swap). Math.Round rounds halves to even, so 45 keeps the axes and 135 gives 2
                // and also keeps them.
                if (Math.Round(Data_Static.Frames[ind].Angle / 90) % 2 == 0)
                {
                    if (width < section.Width)
                        width = section.Width;
                    if (height < section.Height)
                        height = section.Height;
                }
                else
                {
                    if (height < section.Width)
                        height = section.Width;
                    if (width < section.Height)
                        width = section.Height;
                }
                var distbot = i == 0 ? DistPrimerTie_Bot : DistPrimerTie_1;
                // Top distance: with a J offset, the last segment uses DistLastTie_Top and inner
                // ones use DistPrimertie_2; without an offset, the distance is at least cover.
                var distTop = (Data_Static.Frames[ind].LenghtoffsetJ != 0) ? ((i == Uniques.Count - 1) ? DistLastTie_Top : DistPrimertie_2) : Math.Max(DistPrimertie_2, cover);
                // The first segment's tie layout spans Long + Df, so its Tie_Pos values also cover
                // the depth below the base node.
                Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.TripleLine(Data_Static.Frames[ind].Long + (i == 0 ? Df : 0), distbot, distTop, true);
            }
            saliente = Math.Max(width, height) * 0.5;
            // Grid names match only on exact double equality of ordinates; otherwise they stay
            // empty strings.
            var iind = Data_Static.grid_System.GridsX.FindIndex(g => g.Ordinate == Pos.PsX);
            if (iind != -1)
                grid_1 = Data_Static.grid_System.GridsX[iind].Name;
            else grid_1 = "";
            iind = Data_Static.grid_System.GridsY.FindIndex(g => g.Ordinate == Pos.PsY);
            if (iind != -1)
                grid_2 = Data_Static.grid_System.GridsY[iind].Name;
            else grid_2 = "";
            this.Width = height;
            this.Height = width;
        }
        /// <summary>
        /// Builds one outline point list: it goes up the left face bottom to top, crosses the top,
        /// then comes down the right face in reverse order. The last point does not repeat the
        /// first. The node's horizontal position is ignored, so the shape is always centred on x =
        /// 0.
        /// </summary>
        public List<Points> ColunmContour(double w)
        {
            List<Points> points = new List<Points>();
            // How far the notch at a J offset sticks out beyond each face.
            var add = 0.8;
            for (int i = 0; i < Uniques.Count; i++)
            {
                var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[i]);
                var wid = w;
                wid = wid / 2;
                var offset = 0.0;
                var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                var ind_p2 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P2);
                offset = Data_Static.Frames[ind].LenghtoffsetJ;
                // Node elevation (PsZ) becomes the vertical drawing coordinate.
                var Pi = new Points(Data_Static.points[ind_p1].PsX, Data_Static.points[ind_p1].PsZ, true);
                var Pj = new Points(Data_Static.points[ind_p2].PsX, Data_Static.points[ind_p2].PsZ, true);
                if (i == 0)
                {
                    points.Add(new Points(-wid, Pi.PsY, true));
                }
                // Example: w 0.6, nodes at 0 and 3, offset 0.5 give (-0.3,0), (-0.3,2.5),
                // (-1.1,2.5), (-1.1,3), (-0.3,3), then (0.3,3) across the top.
                if (offset > 0)
                {
                    points.Add(new Points(-wid, Pj.PsY - offset, true));
                    points.Add(new Points(-wid - add, Pj.PsY - offset, true));
                    points.Add(new Points(-wid - add, Pj.PsY, true));
                }
                points.Add(new Points(-wid, Pj.PsY, true));
                if (i == Uniques.Count - 1)
                {
                    points.Add(new Points(wid, Pj.PsY, true));
                }
            }
            // Reverse pass so the right face is walked downward; with the example above it adds
            // (1.1,3), (1.1,2.5), (0.3,2.5), (0.3,0).
            for (int i = Uniques.Count - 1; i >= 0; i--)
            {
                var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[i]);
                var wid = w;
                wid = wid / 2;
                var offset = 0.0;
                var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                var ind_p2 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P2);
                offset = Data_Static.Frames[ind].LenghtoffsetJ;
                var Pi = new Points(Data_Static.points[ind_p1].PsX, Data_Static.points[ind_p1].PsZ, true);
                var Pj = new Points(Data_Static.points[ind_p2].PsX, Data_Static.points[ind_p2].PsZ, true);
                if (offset > 0)
                {
                    points.Add(new Points(wid + add, Pj.PsY, true));
                    points.Add(new Points(wid + add, Pj.PsY - offset, true));
                    points.Add(new Points(wid, Pj.PsY - offset, true));
                }
                points.Add(new Points(wid, Pi.PsY, true));
            }
            return points;
        }
        /// <summary>
        /// Returns separate face polylines broken where beams frame in; both height lists need at
        /// least Uniques.Count entries. Lines run unbroken through segments with no beam. Each
        /// break emits the right face, then the left. Only a beam-free last segment adds a top cap
        /// line.
        /// </summary>
        public List<List<Points>> Column_portico_countour(double w, List<double> height_beam1, List<double> height_beam2)
        {
            List<List<Points>> poly = new List<List<Points>>();
            var temp_point1 = new List<Points>();
            var temp_point2 = new List<Points>();


            for (int i = 0; i < Uniques.Count; i++)
            {
                var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[i]);
                var wid = w;
                wid = wid / 2;
                var beam_h1 = height_beam1[i];
                var beam_h2 = height_beam2[i];
                var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                var ind_p2 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P2);
                var Pi = new Points(Data_Static.points[ind_p1].PsX, Data_Static.points[ind_p1].PsZ, true);
                var Pj = new Points(Data_Static.points[ind_p2].PsX, Data_Static.points[ind_p2].PsZ, true);
                if (i == 0)
                {
                    temp_point1.Clear();
                    temp_point1.Add(new Points(-wid, Pi.PsY, true));
                    temp_point2.Clear();
                    temp_point2.Add(new Points(wid, Pi.PsY, true));
                }
                // After a break has flushed both lists, the next segment restarts each face at its
                // own bottom node.
                if (temp_point1.Count == 0)
                    temp_point1.Add(new Points(-wid, Pi.PsY, true));
                if (temp_point2.Count == 0)
                    temp_point2.Add(new Points(wid, Pi.PsY, true));
                // Example with w 0.6, segments 0-3 and 3-6, beam heights [0.5, 0]: segment 0 emits
                // (0.3,0)-(0.3,2.5) and (-0.3,0)-(-0.3,2.5). Segment 1 then emits both faces from
                // 3 to 6 plus the cap (-0.3,6)-(0.3,6), five polylines in all.
                if (beam_h1 > 0 || beam_h2 > 0)
                {
                    if (temp_point1.Count == 0)
                        temp_point1.Add(new Points(-wid, Pi.PsY, true));
                    temp_point1.Add(new Points(-wid, Pj.PsY - beam_h1, true));
                    if (temp_point2.Count == 0)
                        temp_point2.Add(new Points(wid, Pi.PsY, true));
                    temp_point2.Add(new Points(wid, Pj.PsY - beam_h2, true));
                    poly.Add(temp_point2.ToList());
                    temp_point2.Clear();
                    poly.Add(temp_point1.ToList());
                    temp_point1.Clear();
                }
                else
                if (i == Uniques.Count - 1)
                {
                    if (temp_point1.Count == 0)
                        temp_point1.Add(new Points(-wid, Pi.PsY, true));
                    temp_point1.Add(new Points(-wid, Pj.PsY, true));
                    if (temp_point2.Count == 0)
                        temp_point2.Add(new Points(wid, Pi.PsY, true));
                    temp_point2.Add(new Points(wid, Pj.PsY, true));
                    poly.Add(temp_point2.ToList());
                    temp_point2.Clear();
                    poly.Add(temp_point1.ToList());
                    temp_point1.Clear();
                    // Cap across the top of the column, reusing the emptied right-face list.
                    temp_point2.Add(new Points(-wid, Pj.PsY, true));
                    temp_point2.Add(new Points(wid, Pj.PsY, true));
                    poly.Add(temp_point2.ToList());
                    temp_point2.Clear();
                }
            }
            return poly;
        }
        /// <summary>
        /// Footing outline under the first segment's bottom node: a stub of width w down to Df -
        /// Esp, a step out by B on each side, and a slab Esp thick. With the defaults, w 0.6 and
        /// base at 0, it runs (0.3,0), (0.3,-0.7), (1.3,-0.7), (1.3,-1), (-1.3,-1), (-1.3,-0.7),
        /// (-0.3,-0.7), (-0.3,0).
        /// </summary>
        public List<Points> ZapataContour(double w)
        {
            var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[0]);
            var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
            var points = new List<Points>();
            points.Add(new Points(w / 2, Data_Static.points[ind_p1].PsZ, true));
            points.Add(new Points(w / 2, Data_Static.points[ind_p1].PsZ - (Df-Esp), true));
            points.Add(new Points(w / 2 + B, Data_Static.points[ind_p1].PsZ - (Df-Esp), true));
            points.Add(new Points(w / 2 + B, Data_Static.points[ind_p1].PsZ - (Df-Esp) - Esp, true));
            points.Add(new Points(-w / 2 - B, Data_Static.points[ind_p1].PsZ - (Df-Esp) - Esp, true));
            points.Add(new Points(-w / 2 - B, Data_Static.points[ind_p1].PsZ - (Df-Esp), true));
            points.Add(new Points(-w / 2, Data_Static.points[ind_p1].PsZ - (Df-Esp), true));
            points.Add(new Points(-w / 2, Data_Static.points[ind_p1].PsZ, true));
            return points;
        }
        /// <summary>
        /// ind is a position in Uniques, not in Frames. The spacings and end lengths are written
        /// first, so TripleLine lays out ties from them with the same end distances as the
        /// constructor.
        /// </summary>
        public void Change_ties(double s1, double s2, double s3, double l1, double l3, int ind)
        {
            var ind1 = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[ind]);
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.S1 = s1;
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.S2 = s2;
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.S3 = s3;
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.Long_I = l1;
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.Long_J = l3;
            var distbot = ind == 0 ? DistPrimerTie_Bot : DistPrimerTie_1;
            var distTop = (Data_Static.Frames[ind1].LenghtoffsetJ != 0) ? ((ind == Uniques.Count - 1) ? DistLastTie_Top : DistPrimertie_2) : Math.Max(DistPrimertie_2, cover);
            // The constructor passes true here, while both later recomputations pass false.
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.TripleLine(Data_Static.Frames[ind1].Long  + (ind == 0 ? Df : 0), distbot, distTop,false);
        }
        /// <summary>
        /// Recomputes one segment's ties from its current spacings, e.g. after Df or a tie distance
        /// changed.
        /// </summary>
        public void Update_ties(int ind)
        {
            var ind1 = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[ind]);
            var distbot = ind == 0 ? DistPrimerTie_Bot : DistPrimerTie_1;
            var distTop = (Data_Static.Frames[ind1].LenghtoffsetJ != 0) ? ((ind == Uniques.Count - 1) ? DistLastTie_Top : DistPrimertie_2) : Math.Max(DistPrimertie_2, cover);
            Data_Static.Frames[ind1].Concrete_Column_Results.Tie_distribution.TripleLine(Data_Static.Frames[ind1].Long  + (ind == 0 ? Df : 0), distbot, distTop, false);
        }
        /// <summary>
        /// Right-hand bar: a hook at the bottom pointing outward, a vertical run at w/2 - cover,
        /// and a hook at the top pointing inward. Returns an empty list when the first segment has
        /// no ties.
        /// </summary>
        public List<Points> CreateRebarR(double w)
        {
            List<Points> reb1 = new List<Points>();
            var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[0]);
            if (Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos.Count > 0)
            {
                var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                // The first segment's Tie_Pos is measured over Long + Df, so shifting down by Df
                // puts the bottom hook near the footing. Example: z 0, Tie_Pos[0] 0.1, cover 0.04
                // give y = -0.94.
                var move = new Points(0, -Df, true);
                reb1.Add(move+new Points(w / 2 - cover, Data_Static.points[ind_p1].PsZ + Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos[0], true) +
                     new Points(saliente, -cover, true));
                reb1.Add(reb1[reb1.Count - 1] - new Points(saliente, 0, true));
                ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques.Last());
                ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                // For a single segment, the top tie also belongs to the Df-extended layout and
                // gets the same shift. Otherwise the last segment's tie positions are measured
                // from its own base node.
                reb1.Add(new Points(w / 2 - cover,  (Uniques.Count == 1 ? -Df : 0) + cover / 2 +  Data_Static.points[ind_p1].PsZ + Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos.Last(), true));
                reb1.Add(reb1[reb1.Count - 1] - new Points(saliente, 0, true));
            }
            return reb1;
        }
        /// <summary>
        /// Left-hand mirror of CreateRebarR. Note the bottom point drops by cover / 2 and the top
        /// point rises by cover, where the right bar uses cover and cover / 2.
        /// </summary>
        public List<Points> CreateRebarL(double w)
        {
            List<Points> reb1 = new List<Points>();
            var ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques[0]);
            if (Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos.Count > 0)
            {
                var ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                var move = new Points(0, -Df, true);
                reb1.Add(move + new Points(-w / 2 + cover, Data_Static.points[ind_p1].PsZ + Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos[0], true) -
                     new Points(saliente,cover/2, true));
                reb1.Add(reb1[reb1.Count - 1] + new Points(saliente, 0, true));
                ind = Data_Static.Frames.FindIndex(f => f.Unique == Uniques.Last());
                ind_p1 = Points.Get_detailing_point_ind(Data_Static.Frames[ind].P1);
                reb1.Add(new Points(-w / 2 + cover, (Uniques.Count == 1 ? -Df : 0) + cover +  Data_Static.points[ind_p1].PsZ + Data_Static.Frames[ind].Concrete_Column_Results.Tie_distribution.Tie_Pos.Last(), true));
                reb1.Add(reb1[reb1.Count - 1] + new Points(saliente, 0, true));
            }
            return reb1;
        }
    }
}
