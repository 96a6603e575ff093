/*
 * Models one concrete beam line for detailing. The constructor takes a beamelevation and rebases
 * support positions so P[0] is 0. It then gathers the sections and the required top, bottom, shear
 * and torsion areas of each frame, and groups them into one Tie_distribution per span. Update
 * turns support widths into the face pairs p_L/p_R, which drive tie spacing, the trimming of every
 * longitudinal bar, and the provided-area curves ACTop, ACBot and ACTie. Bar geometry lives in the
 * shared Data_Static.rebars_Pieces.long_Rebar_s list, while this class keeps parallel per-bar
 * lists that must be added to and removed from at the same index. PointsBeam and
 * PointsBeam_porticos only read geometry to build drawing outlines.
 */
using System.Collections.Generic;
using UnityEngine;
using System.Linq;
using static Main_clases.Detailing;
using System;

namespace Main_clases
{
    [Serializable]
    public class Structural_Beam
    {
        #region measures
        public double width;
        /// <summary>
        /// Next stacking slot for bars whose left end is anchored in the first support.
        /// Create_Long_Rebar copies it into the new bar's Long_rebar_L_side and then increments it,
        /// and Delete_Long_Rebar recomputes it after renumbering.
        /// </summary>
        public int L_Corner;
        /// <summary>
        /// Right-end counterpart of L_Corner, read and incremented by Create_Long_Rebar and
        /// recomputed by Delete_Long_Rebar from Long_rebar_R_side.
        /// </summary>
        public int R_Corner;
        #endregion
        #region rebar data
        #region long rebars
        /// <summary>
        /// Each entry is an index into Data_Static.rebars_Pieces.long_Rebar_s. This list and the
        /// per-bar lists down to Long_rebar_Main_line are appended together by Create_Long_Rebar
        /// and Split_long_Rebar and removed together by Delete_Long_Rebar, so position i in each
        /// describes the same bar.
        /// </summary>
        public List<int> Long_Rebar_ind = new List<int>();
        /// <summary>
        /// Face and end-state code. 0 and 1 are bottom bars, created with a positive angle and
        /// counted in ACBot; 2 and 3 are top bars, counted in ACTop. 0 and 2 mark bars with an end
        /// in the first or last support zone, 1 and 3 bars with both ends inside. Update_Long_Rebar
        /// switches between 0/1 and 2/3 as ends move.
        /// </summary>
        public List<int> Long_Rebar_flip = new List<int>();
        /// <summary>
        /// Midpoint of the bar in beam coordinates. Update_Long_Rebar rebuilds the ends as this x
        /// plus or minus half the piece's Long1, then shifts the midpoint by half the sum of both
        /// end movements. Its y carries the line offset applied by Move.
        /// </summary>
        public List<Points> Long_Rebar_Pos = new List<Points>();
        public List<double> Long_Rebar_Angle = new List<double>();
        /// <summary>
        /// Stacking layer. Create_Long_Rebar shifts the bar vertically inward by
        /// beam_Adicional_rebar_offset times this value, and anchored ends also move inward
        /// horizontally by a multiple that includes it.
        /// </summary>
        public List<int> Long_Rebar_Line = new List<int>();
        /// <summary>
        /// -1 when the left end is not anchored in the first support; otherwise the bar's stacking
        /// order among left-anchored bars. It enters the end x as (Line + order) times the offset,
        /// and Delete_Long_Rebar keeps the orders contiguous.
        /// </summary>
        public List<int> Long_rebar_L_side = new List<int>();
        /// <summary>
        /// Same scheme as Long_rebar_L_side, applied at the last support.
        /// </summary>
        public List<int> Long_rebar_R_side = new List<int>();
        /// <summary>
        /// 0 for a bar that Create_Long_Rebar anchors at both ends and -1 for any other single bar;
        /// Split_long_Rebar alternates 0 and 1 over its pieces. Update_Long_Rebar recentres a -1
        /// bar whose ends resolve to one support.
        /// </summary>
        public List<int> Long_rebar_Main_line = new List<int>();
        public List<string> Long_rebar_Warning = new List<string>();
        #endregion
        #region stirrup rebars
        /// <summary>
        /// Parallel with Torsion_Rebar_PosX and Torsion_Rebar_PosY. Create_Torsion_Rebars and
        /// Torsion_Rebar_Change_Number set the piece's Number_pieces to twice the count of offsets
        /// in the matching PosY list.
        /// </summary>
        public List<int> Torsion_Rebar_ind = new List<int>(); //id del rebar en la lista
        public List<Points> Torsion_Rebar_PosX = new List<Points>(); //punto de inicio de posición general del rebar o posición en X
        public List<List<Points>> Torsion_Rebar_PosY = new List<List<Points>>(); //puntos de posición en Y del rebar
        #endregion
        #endregion
        #region area data
        /// <summary>
        /// Distinct rectangular sections met along the elevation, in order of first appearance.
        /// Tie_distribution.index1 to index3 and the side-bar loop in Create_automatic_Long_Rebars
        /// index into this list.
        /// </summary>
        public List<Frame_Section_rectangular> Sections = new List<Frame_Section_rectangular>();
        /// <summary>
        /// Start x of each entry in Sections. At the end of construction it is closed with
        /// P.Last(), so consecutive pairs bound each section.
        /// </summary>
        public List<double> Section_pos = new List<double>();
        /// <summary>
        /// Start x of each section block, like Section_pos but without the closing P.Last(). The
        /// constructor pads Section_pos2 to this count.
        /// </summary>
        public List<double> Section_pos1 = new List<double>();
        /// <summary>
        /// x where each section after the first begins; if that leaves it one short of
        /// Section_pos1, the constructor appends P.Last(). Create_automatic_Long_Rebars compares it
        /// with support faces to know when to switch side-bar data to the next section.
        /// </summary>
        public List<double> Section_pos2 = new List<double>();
        /// <summary>
        /// Largest tie or hook diameter, filled only from the first frame's section.
        /// </summary>
        public List<double> Sections_max_tie_diam = new List<double>();
        /// <summary>
        /// Absolute x of every tie, rebuilt by Update_Ties. While it is empty, Update asks
        /// Update_Ties to compute spacings from demand; once filled, later updates only check the
        /// existing spacings and add warnings.
        /// </summary>
        public List<double> Tie_Pos = new List<double>();
        #endregion
        #region coordenadas

        /// <summary>
        /// Builds a flat point list. The first four entries are the outer ends: left top, left
        /// bottom, right top and right bottom, with y 0 at the top face and minus the depth at the
        /// soffit. Corner points follow where an end's top and bottom x differ, then the support
        /// faces met along the top, then those along the bottom. It only reads P, V, support widths
        /// and shifts, and Front_Beam_Width.
        /// </summary>
        public List<Points> PointsBeam_porticos()
        {
            int f = 0;
            List<Points> u = new List<Points>();
            List<Points> bt = new List<Points>();
            List<Points> dibujo = new List<Points>();
            // The left end sits at the outer of the top support's left face and the front beam's
            // left face. E.g. P[0] 0, no shift, ct[0] 0.4 and width 0.3 give min(-0.2, -0.15) =
            // -0.2.
            dibujo.Add(new Points(P[0] + Math.Min(moveC_Top[0] - ct[0] / 2f, moveC_Top[0] - Front_Beam_Width[0] / 2f), 0f, true));
            dibujo.Add(new Points(P[0] + Math.Min(moveC_Bot[0] - cb[0] / 2f, moveC_Bot[0] - Front_Beam_Width[0] / 2f), -V[0], true));

            // The right-end points mirror the left ones with Math.Max. The bottom right uses the
            // second-to-last depth in V, the same depth PointsBeam uses for the last support.
            dibujo.Add(new Points(P.Last() + Math.Max(moveC_Top.Last() + ct.Last() / 2f, moveC_Top.Last() + Front_Beam_Width.Last() / 2f), 0, true));
            dibujo.Add(new Points(P.Last() + Math.Max(moveC_Bot.Last() + cb.Last() / 2f, moveC_Bot.Last() + Front_Beam_Width.Last() / 2f), -V[V.Count - 2], true));
            if (f == 0)
            {
                Points pp;
                // The right-end corner takes the outer x and the other point's y; e.g. top (5.2,
                // 0) and bottom (5.1, -0.5) give (5.2, -0.5).
                if (dibujo[2].PsX > dibujo[3].PsX)
                {
                    pp = new Points(dibujo[2].PsX, dibujo[3].PsY, true);
                }
                else
                {
                    pp = new Points(dibujo[3].PsX, dibujo[2].PsY, true);
                }
                // The right corner is inserted before the left one, because adding the left pair
                // first would move the bottom-right point away from index 3. The same corner is
                // also appended at the end of the list.
                if (dibujo[2].PsX != dibujo[3].PsX)
                {
                    dibujo.Insert(3, pp);
                    dibujo.Add(pp);
                }
                if (dibujo[0].PsX < dibujo[1].PsX)
                {
                    pp = new Points(dibujo[0].PsX, dibujo[1].PsY, true);
                }
                else
                {
                    pp = new Points(dibujo[1].PsX, dibujo[0].PsY, true);
                }
                // At the left end the corner goes in twice, at indices 1 and 2, between the
                // top-left and bottom-left points.
                if (dibujo[0].PsX != dibujo[1].PsX)
                {
                    dibujo.Insert(1, pp);
                    dibujo.Insert(2, pp);
                }
            }

            // Collects face points per support: pr1/pr2 are the left and right faces of the
            // support above at y 0, and pr3/pr4 are the faces of the support below at the soffit.
            for (int i = 0; i < P.Count; i++)
            {
                Points pr1 = new Points(P[i] + moveC_Top[i] - ct[i] / 2f, 0f, true);
                Points pr2 = new Points(P[i] + moveC_Top[i] + ct[i] / 2f, 0f, true);
                // A zero-width top support adds a point only at the first or last support, pushed
                // out to the front beam face. Interior zero-width supports add nothing.
                if (ct[i] == 0f)
                {
                    if (i == 0 || i == P.Count - 1)
                    {
                        if (i == 0)
                        {
                            pr1 = new Points(P[i] + Math.Min(moveC_Top[i] - ct[i] / 2f, moveC_Top[i] - Front_Beam_Width[i] / 2f), 0, true);
                        }
                        else
                        {
                            pr1 = new Points(P[i] + Math.Max(moveC_Top[i] + ct[i] / 2f, moveC_Top[i] + Front_Beam_Width[i] / 2f), 0, true);
                        }
                        u.Add(pr1);
                    }
                }
                else
                {
                    // The outer face of the first and last support is skipped, because the end
                    // points added above already carry it.
                    if (i != 0)
                    {
                        u.Add(pr1);
                    }
                    if (i != P.Count - 1)
                    {
                        u.Add(pr2);
                    }

                }
                // The left bottom face uses the depth of the span on its left (V[i-1], or V[0] at
                // the first support), and the right face uses the depth of the span on its right.
                // A change of depth at a support therefore shows as a step.
                Points pr3 = new Points(P[i] + moveC_Bot[i] - cb[i] / 2f, -V[i == 0 ? 0 : i - 1], true);
                Points pr4 = new Points(P[i] + moveC_Bot[i] + cb[i] / 2f, -V[i], true);

                if (cb[i] == 0)
                {
                    if (i == 0 || i == P.Count - 1)
                    {
                        if (i == 0)
                        {
                            pr3 = new Points(P[i] + Math.Min(moveC_Bot[i] - cb[i] / 2f, moveC_Bot[i] - Front_Beam_Width[i] / 2f), -V[i == 0 ? 0 : i - 1], true);
                        }
                        else
                        {
                            pr3 = new Points(P[i] + Math.Max(moveC_Bot[i] + cb[i] / 2f, moveC_Bot[i] + Front_Beam_Width[i] / 2f), -V[i == 0 ? 0 : i - 1], true);
                        }
                        bt.Add(pr3);
                    }
                }
                else
                {
                    if (i != 0)
                    {
                        bt.Add(pr3);
                    }
                    if (i != P.Count - 1)
                    {
                        bt.Add(pr4);
                    }
                }

            }

            // Top-face points follow the end and corner points, and bottom-face points come last.
            dibujo.AddRange(u);
            dibujo.AddRange(bt);
            return dibujo;
        }
        /// <summary>
        /// Returns the beam outline as element 0, followed by zero or more short polylines for
        /// support markers. The outline runs left to right along the top, where each support above
        /// gets a stub of height offset_column with a break symbol from CreateEdges. It then runs
        /// right to left along the bottom with stubs below, adds the end corners and closes on its
        /// first point. Supports with mt or mb equal to -2 add a two-point line; those equal to -1
        /// are paired in order, the first opening a polyline and the second closing it.
        /// </summary>
        public List<List<Points>> PointsBeam()
        {
            List<List<Points>> beam_holes = new List<List<Points>>();
            bool creado = false;
            // Stub length above (f2) and below (h) each support.
            double f2 = Parameters.offset_column;
            double h = Parameters.offset_column;
            int b = 0;

            List<Points> dibujo = new List<Points>();
            bool edge_necessary = true;
            List<Points> edge = new List<Points>();
            bool edge_necessary1 = true;
            List<Points> edge1 = new List<Points>();
            for (int i = 0; i < P.Count; i++)
            {
                // pr1 and pr35 are the support's left and right faces at the top of the beam; pr2
                // and pr3 are the same faces raised by the stub length.
                Points pr1 = new Points(P[i] + moveC_Top[i] - ct[i] / 2f, 0f, true);
                Points pr2 = new Points(P[i] + moveC_Top[i] - ct[i] / 2f, f2, true);
                Points pr3 = new Points(P[i] + moveC_Top[i] + ct[i] / 2f, f2, true);
                Points pr35 = new Points(P[i] + moveC_Top[i] + ct[i] / 2f, 0f, true);
                if (i == 0)
                {
                    // First outline point: the further left of the top support's left face and the
                    // front beam's left face.
                    dibujo.Add(new Points(P[i] + Math.Min(moveC_Top[i] - ct[i] / 2f, moveC_Bot[i] - Front_Beam_Width[i] / 2f), 0f, true));
                }
                // Skips pr1 when an equal point is already present, relying on Points equality, so
                // a zero-width left end does not repeat a vertex.
                if (!dibujo.Contains(pr1))
                    dibujo.Add(pr1);
                // A support with width draws up its left face, across with a break symbol, and
                // down its right face.
                if (ct[i] != 0f)
                {
                    dibujo.AddRange(CreateEdges(pr2, pr3));
                    dibujo.Add(pr35);
                }
                else
                {
                    // With zero width, pr1 and pr2 share x, so the -2 marker yields a vertical
                    // segment of stub height.
                    if (mt[i] == -2)
                    {
                        List<Points> pr0 = new List<Points>();
                        pr0.Add(pr1);
                        pr0.Add(pr2);
                        beam_holes.Add(pr0.ToList<Points>());
                        pr0.Clear();
                    }
                }
                // The first -1 support opens a polyline at its right stub corner, preceded by pr1
                // if it has no width. The next -1 support closes it at its left stub corner,
                // followed by pr35 if it has no width, and a copy is stored. An opening with no
                // partner is never stored.
                if (mt[i] == -1)
                {
                    if (edge_necessary)
                    {
                        edge = new List<Points>();
                        if (ct[i] == 0)
                        {
                            edge.Add(pr1);
                        }
                        edge_necessary = false;
                        edge.Add(pr3);
                    }
                    else
                    {
                        edge.Add(pr2);
                        edge_necessary = true;
                        if (ct[i] == 0)
                        {
                            edge.Add(pr35);
                        }
                        beam_holes.Add(edge.ToList<Points>());

                    }
                }
            }
            // Last top point: the further right of the last top support's right face and the front
            // beam's right face.
            Points pr2fin = new Points(P.Last() + Math.Max(moveC_Top.Last() + ct.Last() / 2f, moveC_Bot.Last() + Front_Beam_Width.Last() / 2f), 0, true);
            if (!dibujo.Contains(pr2fin))
                dibujo.Add(pr2fin);

            // b marks the last top-side vertex, so the right-end corner can later be inserted
            // between the top and bottom runs.
            b = dibujo.Count - 1;

            double H_before = 0;
            // Bottom run, walking from the last support back to the first.
            for (int i = P.Count - 1; i >= 0; i--)
            {
                if (i != P.Count - 1)
                {
                    // pr3 is the right face at the depth of the span to its right, pr4/pr5 are the
                    // stub bottom below the deeper of the two adjacent spans, and pr6 is the left
                    // face at the depth of the span to its left. E.g. V[i] 0.5, V[i-1] 0.6 and h
                    // 0.3 give y -0.5, -0.9, -0.9 and -0.6.
                    H_before = V[i];
                    Points pr3 = new Points(P[i] + moveC_Bot[i] + cb[i] / 2f, -H_before, true);
                    if (i > 0)
                    {
                        H_before = Math.Max(H_before, V[i - 1]);
                    }
                    Points pr4 = new Points(P[i] + moveC_Bot[i] + cb[i] / 2f, -h - H_before, true);
                    Points pr5 = new Points(P[i] + moveC_Bot[i] - cb[i] / 2f, -h - H_before, true);
                    if (i > 0)
                    {
                        H_before = V[i - 1];
                    }
                    Points pr6 = new Points(P[i] + moveC_Bot[i] - cb[i] / 2f, -H_before, true);
                    dibujo.Add(pr3);
                    if (cb[i] != 0)
                    {
                        dibujo.AddRange(CreateEdges(pr4, pr5));
                        dibujo.Add(pr6);
                    }
                    else
                    {
                        // Zero width puts pr3 and pr6 at the same x, so pr6 is only added when the
                        // two depths differ, which gives a vertical step.
                        if (pr3.PsY != pr6.PsY)
                            dibujo.Add(pr6);
                        if (mb[i] == -2)
                        {
                            List<Points> pr0 = new List<Points>();
                            pr0.Add(pr3);
                            pr0.Add(pr4);
                            beam_holes.Add(pr0.ToList<Points>());
                            pr0.Clear();
                        }
                    }
                    // Same pairing as the top run. Because the walk goes right to left, an opening
                    // starts at the right support's left stub corner pr5 and closes at the left
                    // support's right stub corner pr4.
                    if (mb[i] == -1)
                    {
                        if (edge_necessary1)
                        {
                            edge1 = new List<Points>();
                            if (cb[i] == 0)
                            {
                                edge1.Add(pr3);
                            }
                            edge_necessary1 = false;
                            edge1.Add(pr5);
                        }
                        else
                        {
                            edge1.Add(pr4);
                            if (cb[i] == 0)
                            {
                                edge1.Add(pr6);
                            }
                            beam_holes.Add(edge1.ToList<Points>());
                            edge_necessary1 = true;
                        }
                    }
                }
                else
                {
                    // The last support takes both of its faces at depth V[V.Count - 2].
                    H_before = V[V.Count - 2];
                    Points pr3 = new Points(P[i] + moveC_Bot[i] + cb[i] / 2f, -H_before, true);
                    Points pr4 = new Points(P[i] + moveC_Bot[i] + cb[i] / 2f, -h - H_before, true);
                    Points pr5 = new Points(P[i] + moveC_Bot[i] - cb[i] / 2f, -h - H_before, true);
                    Points pr6 = new Points(P[i] + moveC_Bot[i] - cb[i] / 2f, -H_before, true);
                    dibujo.Add(pr3);
                    if (cb[i] != 0)
                    {
                        dibujo.AddRange(CreateEdges(pr4, pr5));
                        dibujo.Add(pr6);
                    }
                    else
                    {
                        if (pr3.PsY != pr6.PsY)
                            dibujo.Add(pr6);
                        if (mb[i] == -2)
                        {
                            List<Points> pr0 = new List<Points>();
                            pr0.Add(pr3);
                            pr0.Add(pr4);
                            beam_holes.Add(pr0.ToList<Points>());
                            pr0.Clear();
                        }
                    }

                    if (mb[i] == -1)
                    {
                        if (edge_necessary1)
                        {
                            edge1 = new List<Points>();
                            if (cb[i] == 0)
                            {
                                edge1.Add(pr3);
                            }
                            edge_necessary1 = false;
                            edge1.Add(pr5);
                        }
                        else
                        {
                            edge1.Add(pr4);
                            edge_necessary1 = true;
                            if (cb[i] == 0)
                            {
                                edge1.Add(pr6);
                            }
                            beam_holes.Add(edge1.ToList<Points>());
                        }
                    }
                }
            }

            // creado is false here, so the end corners are added. The right one goes between the
            // top run's last vertex and the bottom run's first, using the outer x and the inner
            // point's y.
            if (!creado)
            {
                if (dibujo[b].PsX > dibujo[b + 1].PsX)
                {
                    dibujo.Insert(b + 1, new Points(dibujo[b].PsX, dibujo[b + 1].PsY, true));
                }
                else
                {
                    dibujo.Insert(b + 1, new Points(dibujo[b + 1].PsX, dibujo[b].PsY, true));
                }
                // The left corner is appended after the bottom run; e.g. first point (-0.2, 0) and
                // last point (-0.15, -0.5) give (-0.2, -0.5).
                if (dibujo[0].PsX < dibujo[dibujo.Count - 1].PsX)
                {
                    dibujo.Add(new Points(dibujo[0].PsX, dibujo[dibujo.Count - 1].PsY, true));
                }
                else
                {
                    dibujo.Add(new Points(dibujo[dibujo.Count - 1].PsX, dibujo[0].PsY, true));
                }
            }
            // Repeating the first point closes the outline.
            dibujo.Add(dibujo[0]);
            // Flattens each marker polyline to two levels: every point below its highest y moves
            // to its lowest y. E.g. points at y -0.5, -0.9 and -0.8 become -0.5, -0.9 and -0.9,
            // which levels the stub ends of supports under spans of different depth.
            for (int index = 0; index < beam_holes.Count; index++)
            {
                // Sentinels far outside any coordinate, so the first point sets both bounds.
                double maxpoint = -10000000000;
                double minpoint = 10000000000;
                for (int i = 0; i < beam_holes[index].Count; i++)
                {
                    minpoint = Math.Min(beam_holes[index][i].PsY, minpoint);
                    maxpoint = Math.Max(beam_holes[index][i].PsY, maxpoint);
                }
                for (int i = 0; i < beam_holes[index].Count; i++)
                {
                    if (beam_holes[index][i].PsY != maxpoint)
                    {
                        beam_holes[index][i] = new Points(beam_holes[index][i].PsX, minpoint, true);
                    }
                }
            }
            // The outline goes to index 0, so callers read it first and the markers after it.
            beam_holes.Insert(0, dibujo);

            return beam_holes;
        }
        /// <summary>
        /// Returns the points of a line from p1 to p2 with a zigzag break in the middle, sized by
        /// half of beam_text_1_height. In the horizontal case, p1 (0,0), p2 (1,0) and height 0.1
        /// give (0,0), (0.45,0), (0.45,-0.1), (0.55,0.1), (0.55,0), (1,0). Points within 0.1 of
        /// each other on both axes pass through both branches and give twelve points; a diagonal
        /// pair gives none.
        /// </summary>
        public List<Points> CreateEdges(Points p1, Points p2)
        {
            List<Points> P = new List<Points>();
            Points p = new Points(p2.PsX - p1.PsX, p2.PsY - p1.PsY, true);
            Points pp = p;
            // A zero vector is not normalized, so coincident points get no offset.
            if (p != new Points())
            {
                pp = Vector3.Normalize(p) * (float)Parameters.beam_text_1_height / 2;
            }
            if (p1.PsY <= p2.PsY + 0.1 && p1.PsY >= p2.PsY - 0.1)
            {
                P.Add(p1);
                P.Add(new Points(p1.PsX + p.PsX / 2 - pp.PsX, p1.PsY + p.PsY / 2 - pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 - pp.PsX, p1.PsY + p.PsY / 2 - pp.PsX * 2, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 + pp.PsX, p1.PsY + p.PsY / 2 + pp.PsX * 2, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 + pp.PsX, p1.PsY + p.PsY / 2 + pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX, p1.PsY + p.PsY, true));
            }
            // Vertical case: p1 (0,0), p2 (0,-1) and height 0.1 give (0,0), (0,-0.45),
            // (-0.1,-0.45), (0.1,-0.55), (0,-0.55), (0,-1).
            if (p1.PsX <= p2.PsX + 0.1 && p1.PsX >= p2.PsX - 0.1)
            {
                P.Add(p1);
                P.Add(new Points(p1.PsX + p.PsX / 2 - pp.PsX, p1.PsY + p.PsY / 2 - pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 + pp.PsY * 2, p1.PsY + p.PsY / 2 - pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 - pp.PsY * 2, p1.PsY + p.PsY / 2 + pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX / 2 + pp.PsX, p1.PsY + p.PsY / 2 + pp.PsY, true));
                P.Add(new Points(p1.PsX + p.PsX, p1.PsY + p.PsY, true));
            }
            return P;
        }
        #endregion
        /// <summary>
        /// Section property name of each frame in elevation order, parallel with uniques.
        /// </summary>
        public List<string> names = new List<string>();
        /// <summary>
        /// One label per span, made from the elevation's distinct frame labels joined with '-', and
        /// parallel with tie_Distributions.
        /// </summary>
        public List<string> showNames = new List<string>();
        /// <summary>
        /// Sum of the Vol of every frame in the elevation.
        /// </summary>
        public double Conc_Vol;
        public List<string> uniques = new List<string>();
        /// <summary>
        /// Horizontal shift of each support above the beam, added to P[i] wherever its faces are
        /// computed; moveC_Bot does the same below. The constructor starts every entry at 0.
        /// </summary>
        public List<double> moveC_Top = new List<double>();
        public List<double> moveC_Bot = new List<double>();
        /// <summary>
        /// Messages copied from frame design results, plus one message naming all frames if
        /// construction stops partway.
        /// </summary>
        public List<string> errores = new List<string>();
        public List<string> warning = new List<string>();
        /// <summary>
        /// Depths from the beamelevation. PointsBeam uses V[i] on the right side of support i and
        /// V[i-1] on its left, and the bottom bars are placed cover above the deepest value.
        /// </summary>
        public List<double> V = new List<double>();
        /// <summary>
        /// Support x positions relative to the first, so P[0] is 0 after construction.
        /// </summary>
        public List<double> P = new List<double>();
        public List<double> Front_Beam_Width = new List<double>();
        public List<double> Front_Beam_Height = new List<double>();

        /// <summary>
        /// Required areas from design results, one value per station in AR_Loc. Top and bottom are
        /// floored at the section's Min_Quantity; shear and torsion are kept as reported.
        /// </summary>
        public List<double> ARTop = new List<double>();
        public List<double> ARBot = new List<double>();
        public List<double> ARTie = new List<double>();
        public List<double> ARTorsion = new List<double>();
        public List<double> AR_Loc = new List<double>();
        /// <summary>
        /// Provided areas. ACTop and ACBot are piecewise-linear curves at AC_Loc_TOP and AC_Loc_BOT
        /// built by Update_Long_Rebar; ACTie is a step curve at AC_Loc_TIE built by
        /// Update_tie_area_used.
        /// </summary>
        public List<double> ACTop = new List<double>();
        public List<double> ACBot = new List<double>();
        public List<double> ACTie = new List<double>();
        public List<double> AC_Loc_TOP = new List<double>();
        public List<double> AC_Loc_BOT = new List<double>();
        public List<double> AC_Loc_TIE = new List<double>();
        /// <summary>
        /// Locations where the existing tie spacing is larger than the spacing the demand needs. It
        /// is filled only when Update_Ties runs in check mode.
        /// </summary>
        public List<string> Tie_warning = new List<string>();

        public List<string> Front_Beam_name = new List<string>();
        public List<string> Ejex = new List<string>();
        public List<string> Ejey = new List<string>();

        public List<double> p_L = new List<double>(); //guarda los puntos de separación de cada muro a lo largo de la viga
        /// <summary>
        /// Right faces of the same supports as p_L. Update skips interior supports whose top and
        /// bottom widths are both zero, so indices into p_L/p_R can differ from indices into P.
        /// </summary>
        public List<double> p_R = new List<double>();
        /// <summary>
        /// Per-support marker above the beam; PointsBeam acts only on the values -1 and -2. mb
        /// plays the same role below.
        /// </summary>
        public List<int> mt = new List<int>();
        public List<string> mtName = new List<string>();
        public List<int> mb = new List<int>();
        public List<string> mbName = new List<string>();
        /// <summary>
        /// Width of the support above each point: the larger of b.murof1[i] and b.C1[i], with 0
        /// meaning none. cb is the same below.
        /// </summary>
        public List<double> ct = new List<double>();
        public List<string> ctName = new List<string>();
        public List<double> cb = new List<double>();
        public List<string> cbName = new List<string>();
        /// <summary>
        /// Update_Ties pairs entry i with faces p_R[i] and p_L[i+1]. Each entry holds zone lengths,
        /// spacings, tie bar indices and counts.
        /// </summary>
        public List<Tie_distribution> tie_Distributions = new List<Tie_distribution>();
        /// <summary>
        /// Default cover; the beamelevation constructor replaces it with Parameters.beam_cover.
        /// </summary>
        public double cover = 0.04;

        public bool draw = true;
        /// <summary>
        /// True when Parameters.hook_45 is nonzero at construction. In that case, free ends of new
        /// bars get an end angle equal to the absolute bar angle instead of 0.
        /// </summary>
        public bool Hook_ADC = Parameters.hook_45 != 0;

        /// <summary>
        /// Leaves all lists empty. Update reads p_R[0], so at least one support must be filled in
        /// first.
        /// </summary>
        public Structural_Beam()
        {

        }
        /// <summary>
        /// Copies geometry from the elevation and computes the support faces. It then reads each
        /// frame's design results, places the automatic bars, and runs Update again.
        /// </summary>
        public Structural_Beam(beamelevation b)
        {
            cover = Parameters.beam_cover;
            for (int i = 0; i < b.P.Count; i++)
            {
                // Rebases positions; e.g. P 10, 14, 19 becomes 0, 4, 9.
                P.Add(b.P[i] - b.P[0]);
            }
            // These lists are shared with the elevation object by reference, so later edits
            // through either one are seen by both.
            mt = b.muro1;
            mb = b.muro2;
            V = b.V;
            Front_Beam_Height = b.hf;
            Front_Beam_Width = b.wf;
            Front_Beam_name = b.namef;
            Ejex = b.ejex;
            Ejey = b.ejey;
            for (int i = 0; i < P.Count; i++)
            {
                // ct and cb get one entry per point of P, so b.murof1, b.C1 and the other
                // per-support lists must be at least that long.
                ct.Add(Math.Max(b.murof1[i], b.C1[i]));
                cb.Add(Math.Max(b.murof2[i], b.C2[i]));
                moveC_Bot.Add(0);
                moveC_Top.Add(0);
            }
            // Computes p_L/p_R before the frame loop, which tests them to close spans. At this
            // point there are no stations, ties or bars, so the tie and bar passes do nothing.
            Update();

            int indshow = 0;
            // indsecc is the support face that closes the current span, td gathers that span's tie
            // data, and ShowID holds its label.
            int indsecc = 1;
            Tie_distribution td = new Tie_distribution(false);
            string ShowID = "";
            // Any exception ends the loop, and errores gets a message naming the elevation's frames.
            // Construction then still closes the section lists and places bars, using whatever
            // was collected so far.
            try
            {
                for (int i = 0; i < b.unique.Count; i++)
                {
                    // Each label is joined once; e.g. B1, B1, B2 gives B1-B2. Because the test is
                    // a substring test, a label contained in one already present is also skipped.
                    if (ShowID == "")
                    {
                        ShowID = b.label[i];
                    }
                    else if (!ShowID.Contains(b.label[i]))
                    {
                        ShowID = ShowID + "-" + b.label[i];
                    }
                    // FindIndex gives -1 for a missing frame or section, and the list indexer then
                    // throws, which sends control to the catch below.
                    int ind = Data_Static.Frames.FindIndex(f => f.Unique == b.unique[i]);
                    Conc_Vol += Data_Static.Frames[ind].Vol;

                    uniques.Add(Data_Static.Frames[ind].Unique);
                    names.Add(Data_Static.Frames[ind].Prop);
                    int frame_section = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Data_Static.Frames[ind].Prop);
                    // The first frame seeds the tie distribution: all three zones use section 0
                    // and its first tie bar, and the largest tie or hook diameter of that section
                    // is stored.
                    if (i == 0)
                    {
                        td.index1 = Sections.Count;
                        td.index2 = Sections.Count;
                        td.index3 = Sections.Count;
                        Sections.Add(Data_Static.frame_Sections.Rectangulars[frame_section]);
                        Section_pos.Add(P[i]);
                        double Max_tie_diam = 0;
                        foreach (int ind_tie in Sections[0].Rect_Rebar.Tie_ind)
                        {
                            double d = configuration.rebars[Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[ind_tie].Rebar_ind].Diam;
                            if (Max_tie_diam < d)
                            {
                                Max_tie_diam = d;
                            }
                        }
                        for (int ind_tie = 0; ind_tie < Sections[0].Rect_Rebar.Hook_ind.Count; ind_tie++)
                        {
                            double d = configuration.rebars[Data_Static.rebars_Pieces.hook_Rebar_s[Sections[0].Rect_Rebar.Hook_ind[ind_tie]].Rebar_ind].Diam;
                            if (Max_tie_diam < d)
                            {
                                Max_tie_diam = d;
                            }
                        }
                        Sections_max_tie_diam.Add(Max_tie_diam);

                        Section_pos1.Add(P[i]);
                        td.MaxElDim = Math.Max(b.V[i], td.MaxElDim);
                        td.ind_tie1 = Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections[0].Rect_Rebar.Tie_ind[0]].Rebar_ind;
                        td.ind_tie2 = Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections[0].Rect_Rebar.Tie_ind[0]].Rebar_ind;
                        td.ind_tie3 = Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections[0].Rect_Rebar.Tie_ind[0]].Rebar_ind;
                    }
                    // A section not yet in Sections starts a new section block at this frame's
                    // start.
                    if (!Sections.Contains(Data_Static.frame_Sections.Rectangulars[frame_section]))
                    {
                        Section_pos2.Add(P[i]);
                        Sections.Add(Data_Static.frame_Sections.Rectangulars[frame_section]);
                        Section_pos.Add(P[i]);
                        Section_pos1.Add(P[i]);
                    }

                    // Largest diameter among the configured longitudinal beam bars, kept as the
                    // distribution's longitudinal diameter.
                    double MaxR0 = configuration.rebars[Parameters.Beam_Long_Bars[0]].Diam;
                    for (int i0 = 1; i0 < Parameters.Beam_Long_Bars.Count; i0++)
                    {
                        if (MaxR0 < configuration.rebars[Parameters.Beam_Long_Bars[i0]].Diam)
                        {
                            MaxR0 = configuration.rebars[Parameters.Beam_Long_Bars[i0]].Diam;
                        }
                    }
                    double rebar_diam = configuration.rebars[Parameters.Beam_Tie_Rebar].Diam;
                    // Effective depth for the span: the greatest frame depth less that section's
                    // bottom cover.
                    td.EDepth = Math.Max(b.V[i] - Data_Static.frame_Sections.Rectangulars[frame_section].Cover_B, td.EDepth);
                    td.MaxLongDiam = Math.Max(MaxR0, td.MaxLongDiam);
                    td.Set_start();
                    // Design stations are measured from each frame's start, so adding P[i]
                    // converts them to beam x.
                    if (Data_Static.Frames[ind].Concrete_Beam_Results.Location.Count > 0)
                    {
                        errores.AddRange(Data_Static.Frames[ind].Concrete_Beam_Results.Errors);
                        warning.AddRange(Data_Static.Frames[ind].Concrete_Beam_Results.Warnings);
                        // When this frame's first station falls where the previous frame's last
                        // one did, the two are merged by taking the larger values instead of
                        // adding a duplicate. E.g. top areas 5 and 7 at x 3.0 leave one station
                        // with 7.
                        if (i > 0 && AR_Loc.Last() == Data_Static.Frames[ind].Concrete_Beam_Results.Location[0] + P[i])
                        {
                            ARTop[ARTop.Count - 1] = System.Math.Max(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.TopArea[0], ARTop.Last()), Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                            ARBot[ARBot.Count - 1] = System.Math.Max(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.BotArea[0], ARBot.Last()), Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                            ARTie[ARTie.Count - 1] = System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_cortante[0], ARTie.Last());

                            ARTorsion[ARTorsion.Count - 1] = System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_long_torsion[0], ARTorsion.Last());
                        }
                        else
                        {
                            AR_Loc.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Location[0] + P[i]);
                            ARTop.Add(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.TopArea[0], Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity));
                            ARBot.Add(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.BotArea[0], Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity));
                            ARTie.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_cortante[0]);
                            ARTorsion.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_long_torsion[0]);
                        }
                        // The remaining stations are appended, with top and bottom raised to
                        // Min_Quantity.
                        for (int ii = 1; ii < Data_Static.Frames[ind].Concrete_Beam_Results.Location.Count; ii++)
                        {
                            AR_Loc.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Location[ii] + P[i]);
                            ARTop.Add(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.TopArea[ii], Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity));
                            ARBot.Add(System.Math.Max(Data_Static.Frames[ind].Concrete_Beam_Results.BotArea[ii], Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity));
                            ARTie.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_cortante[ii]);
                            ARTorsion.Add(Data_Static.Frames[ind].Concrete_Beam_Results.Acero_long_torsion[ii]);
                        }
                    }
                    else
                    {
                        // Without results, the frame gets minimum top and bottom areas and zero
                        // shear and torsion at its end point. The first frame also gets them at
                        // its start point.
                        if (i == 0)
                        {
                            AR_Loc.Add(P[i]);
                            ARTop.Add(Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                            ARBot.Add(Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                            ARTie.Add(0f);
                            ARTorsion.Add(0f);
                        }
                        AR_Loc.Add(P[i + 1]);
                        ARTop.Add(Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                        ARBot.Add(Data_Static.frame_Sections.Rectangulars[frame_section].Min_Quantity);
                        ARTie.Add(0f);
                        ARTorsion.Add(0f);
                    }
                    // Closes a span when the next support's left face is at or before this frame's
                    // end and its right face lies within the following frame. The span's label and
                    // td are stored, and a fresh td takes the first tie of the latest section for
                    // all three zones and depth b.V[i+1].
                    if (p_L[indsecc] <= P[i + 1] && i < b.unique.Count - 1 && p_R[indsecc] <= P[i + 2])
                    {
                        showNames.Add(ShowID);
                        tie_Distributions.Add(td);
                        ShowID = "";
                        td = new Tie_distribution(false, Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections.Last().Rect_Rebar.Tie_ind[0]].Rebar_ind, Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections.Last().Rect_Rebar.Tie_ind[0]].Rebar_ind, Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Sections.Last().Rect_Rebar.Tie_ind[0]].Rebar_ind);
                        td.MaxElDim = b.V[i + 1];
                        indshow++;
                        indsecc++;
                    }
                }
            }
            catch
            {
                string y = "There is an error with the frame elements with the foloowing unique names: (";
                for (int x = 0; x < b.unique.Count; x++)
                {
                    if (x == b.unique.Count - 1)
                    {
                        y = y + b.unique[x] + ")";
                    }
                    else
                    {
                        y = y + b.unique[x] + " - ";
                    }
                }
                errores.Add(y);
            }

            // Closes the section lists so each block has an end. The last span's label and
            // distribution are stored here even after an exception.
            Section_pos.Add(P.Last());
            if (Section_pos1.Count != Section_pos2.Count)
            {
                Section_pos2.Add(P.Last());
            }
            showNames.Add(ShowID);
            tie_Distributions.Add(td);
            // Places bars, then Update recomputes ties, trims bars and rebuilds the provided-area
            // curves using the data just gathered.
            Create_automatic_Long_Rebars(Parameters.beam_min_rebar_distace_from_column, Parameters.beam_min_rebar_distace_from_column);
            Update();
        }
        /// <summary>
        /// Places continuous bars from the first frame's section layout: top bars at y = -cover and
        /// bottom bars cover above the deepest soffit, both between the outer supports. It then
        /// walks the stations in AR_Loc once. Where demand exceeds the continuous area it opens and
        /// closes runs that add extra top and bottom bars, and it emits side bars whose count grows
        /// with torsion demand.
        /// </summary>
        public void Create_automatic_Long_Rebars(double dist1, double dist2)
        {
            List<int> diams = Parameters.Beam_Long_Bars;
            int f1 = 0;
            int f2 = 0;
            int f3 = 0;
            int f4 = 0;
            int f5 = 0;
            int f6 = 0;
            int torsion_bar_ind = 0;
            int face_bars_number = 0;
            int index = Data_Static.Frames.FindIndex(f => f.Unique == uniques[0]);
            int frame_sect = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Data_Static.Frames[index].Prop);
            // Layout index 3 supplies the top bars and index 1 the bottom bars: a corner bar type
            // placed twice, and an edge bar type placed Edgebarnumber - 2 times between the
            // corners. Index 0 supplies the side bars.
            f1 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Corner_bar_ind[0];
            f3 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edge_bar_ind[3];
            f2 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edgebarnumber[3] - 2;
            f4 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Corner_bar_ind[1];
            f6 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edge_bar_ind[1];
            f5 = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edgebarnumber[1] - 2;
            torsion_bar_ind = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edge_bar_ind[0];
            face_bars_number = Data_Static.frame_Sections.Rectangulars[frame_sect].Rect_Rebar.Edgebarnumber[0] - 2;
            // Continuous area per face; e.g. a corner bar area of 2.0 twice plus two edge bars of
            // 1.3 give Afc0 = 6.6. Afc2 counts side bars on both vertical faces.
            double Afc0 = configuration.rebars[f1].Area * 2 + configuration.rebars[f3].Area * f2;
            double Afc1 = configuration.rebars[f4].Area * 2 + configuration.rebars[f6].Area * f5;
            double Afc2 = configuration.rebars[torsion_bar_ind].Area * face_bars_number * 2;
            // With a single bar type on a face, or no edge bars, the face is one group of f2 + 2
            // bars. Otherwise the corners and the edge bars become two groups on the same line.
            if (f1 == f3 || f2 == 0)
            {

                Create_Long_Rebar(new Points(p_L[0] + cover, -cover, true),
                    new Points(p_R.Last() - cover, -cover, true),
                    f1, -90, true, 0, f2 + 2);
            }
            else
            {
                Create_Long_Rebar(new Points(p_L[0] + cover, -cover, true),
                    new Points(p_R.Last() - cover, -cover, true),
                    f1, -90, true, 0, 2);

                Create_Long_Rebar(new Points(p_L[0] + cover, -cover, true),
                    new Points(p_R.Last() - cover, -cover, true),
                    f3, -90, true, 0, f2);
            }
            if (f4 == f6 || f5 == 0)
            {
                // Bottom bars sit cover above the soffit of the deepest span.
                Create_Long_Rebar(new Points(p_L[0] + cover, cover - V.Max(), true),
                    new Points(p_R.Last() - cover, cover - V.Max(), true),
                    f4, 90, true, 0, f5 + 2);
            }
            else
            {
                Create_Long_Rebar(new Points(p_L[0] + cover, cover - V.Max(), true),
                    new Points(p_R.Last() - cover, cover - V.Max(), true),
                    f4, 90, true, 0, 2);
                Create_Long_Rebar(new Points(p_L[0] + cover, cover - V.Max(), true),
                    new Points(p_R.Last() - cover, cover - V.Max(), true),
                    f6, 90, true, 0, f5);
            }

            // sum1 and reinforcebottom hold the peak excess area of the open top and bottom runs;
            // 0 means no run is open.
            double sum1 = 0, reinforcebottom = 0;

            double startbar = 0;
            double endbar = 0;

            double startbot = 0;
            double endbot = 0;

            bool anchor_left = false;
            bool anchor_right = false;
            bool anchor_left_bot = false;
            bool anchor_right_bot = false;

            // Longest anchorage among the candidate bars: AT_L for bottom runs and AC_L for top
            // runs, matching what Create_Long_Rebar_Adc adds to each anchored end.
            double Max_Lenght_t = diams.Max(v => configuration.rebars[v].AT_L);
            double Max_Lenght = diams.Max(v => configuration.rebars[v].AC_L);
            double dist_from_column = Parameters.beam_min_rebar_distace_from_column;
            // The current span lies between p_R[p_ind] and p_L[p_ind1]; k is the current section.
            int p_ind = 0;
            int p_ind1 = 1;
            int k = 0;
            // With no side bars (face_bars_number == 0), the torsion start waits until demand first appears.
            double p_ini = face_bars_number > 0 ? p_L[p_ind] : 0;
            double Tors_Area_sum = configuration.rebars[Sections[k].Rect_Rebar.Edge_bar_ind[0]].Area;
            // Share of the torsion area given to the vertical faces; e.g. height 0.6 and width 0.3
            // give 0.667.
            double mult_4 = Sections[k].Height / (Sections[k].Height + Sections[k].Width);

            for (int i = 0; i < AR_Loc.Count; i++)
            {
                // Moves to the next span once a station reaches the next support's left face,
                // never past the last one.
                if (p_L[p_ind1] <= AR_Loc[i] && p_ind1 < p_L.Count - 1)
                {
                    p_ind++;
                    p_ind1++;
                }
                if (ARTop[i] > Afc0)
                {
                    if (sum1 == 0)
                    {
                        if (i > 0)
                        {
                            // If the gap to the previous station is longer than the anchorage, the
                            // run starts there with no end extension; e.g. anchorage 0.8 with
                            // stations 2.0 and 3.0 starts at 2.0. A closer previous station starts
                            // it at 3.0 instead and marks that end for extension by AC_L.
                            if (AR_Loc[i] - AR_Loc[i - 1] > Max_Lenght)
                            {
                                startbar = AR_Loc[i - 1];
                                anchor_left = false;
                            }
                            else
                            {
                                startbar = AR_Loc[i];
                                anchor_left = true;
                            }
                            if (i < AR_Loc.Count - 1 && AR_Loc[i + 1] - AR_Loc[i] > Max_Lenght)
                            {
                                endbar = AR_Loc[i + 1];
                                anchor_right = false;
                            }
                            else
                            {
                                endbar = AR_Loc[i];
                                anchor_right = true;
                            }
                        }
                        else
                        {
                            // At the first station both ends start here, and anchor_left stays
                            // false.
                            startbar = AR_Loc[i];
                            endbar = AR_Loc[i];
                            anchor_right = true;
                        }
                    }
                    else
                    {
                        // Each further station above the continuous area extends the run end with
                        // the same gap rule.
                        if (i < AR_Loc.Count - 1 && AR_Loc[i + 1] - AR_Loc[i] > Max_Lenght)
                        {
                            endbar = AR_Loc[i + 1];
                            anchor_right = false;
                        }
                        else
                        {
                            endbar = AR_Loc[i];
                            anchor_right = true;
                        }
                    }
                    sum1 = Math.Max(sum1, ARTop[i] - Afc0);
                }
                else if (sum1 != 0 && AR_Loc[i] >= endbar - Max_Lenght && endbar + Max_Lenght <= p_L[p_ind1] - dist_from_column && AR_Loc[i] >= p_R[p_ind] + dist_from_column)
                {


                    // The run closes only when demand has dropped, the station is past the current
                    // support zone, and the run end plus anchorage stops before the next support
                    // zone. Otherwise it stays open and can merge with demand beyond that support,
                    // or it is closed after the loop.
                    Create_Long_Rebar_Adc(new Points(startbar, -cover, true),
                        new Points(endbar, -cover, true),
                        diams,
                        -90, true, 1, sum1, anchor_left, anchor_right);

                    sum1 = 0;
                }
                // Bottom runs follow the same rules with AT_L lengths and Afc1.
                if (ARBot[i] > Afc1)
                {
                    if (reinforcebottom == 0)
                    {
                        if (i > 0)
                        {
                            if (AR_Loc[i] - AR_Loc[i - 1] > Max_Lenght_t)
                            {
                                startbot = AR_Loc[i - 1];
                                anchor_left_bot = false;
                            }
                            else
                            {
                                startbot = AR_Loc[i];
                                anchor_left_bot = true;
                            }
                            if (i < AR_Loc.Count - 1 && AR_Loc[i + 1] - AR_Loc[i] > Max_Lenght_t)
                            {
                                endbot = AR_Loc[i + 1];
                                anchor_right_bot = false;
                            }
                            else
                            {
                                endbot = AR_Loc[i];
                                anchor_right_bot = true;
                            }
                        }
                        else
                        {
                            startbot = AR_Loc[i];
                            endbot = AR_Loc[i];
                            anchor_right_bot = true;
                        }
                    }
                    else
                    {
                        if (i < AR_Loc.Count - 1 && AR_Loc[i + 1] - AR_Loc[i] > Max_Lenght_t)
                        {
                            endbot = AR_Loc[i + 1];
                            anchor_right_bot = false;
                        }
                        else
                        {
                            endbot = AR_Loc[i];
                            anchor_right_bot = true;
                        }
                    }
                    reinforcebottom = Math.Max(reinforcebottom, ARBot[i] - Afc1);
                }
                else if (reinforcebottom != 0 && AR_Loc[i] >= endbot - Max_Lenght_t && endbot + Max_Lenght_t <= p_L[p_ind1] - dist_from_column && AR_Loc[i] >= p_R[p_ind] + dist_from_column)
                {

                    Create_Long_Rebar_Adc(new Points(startbot, cover - V.Max(), true),
                        new Points(endbot, cover - V.Max(), true),
                        diams,
                        90, true, 2, reinforcebottom, anchor_left_bot, anchor_right_bot);
                    reinforcebottom = 0;
                }

                // When a section change lies before the next support's left face, side bars with
                // the current count are emitted from p_ini to p_R[p_ind]. Count, bar type and area
                // then switch to the next section, and p_ini restarts at p_L[p_ind].
                if (k < Section_pos2.Count && Section_pos2[k] < p_L[p_ind1])
                {
                    if (face_bars_number == 0)
                    {
                        p_ini = p_L[p_ind];
                    }
                    Create_Torsion_Rebars(new Points(p_ini, 0, true),
                    new Points(p_R[p_ind], 0, true),
                    torsion_bar_ind, face_bars_number * 2, Sections[k].Height);
                    k++;
                    mult_4 = Sections[k].Height / (Sections[k].Height + Sections[k].Width);
                    face_bars_number = Sections[k].Rect_Rebar.Edgebarnumber[0] - 2;
                    torsion_bar_ind = Sections[k].Rect_Rebar.Edge_bar_ind[0];
                    Tors_Area_sum = configuration.rebars[torsion_bar_ind].Area;
                    Afc2 = Tors_Area_sum * face_bars_number * 2;

                    p_ini = p_L[p_ind];
                }
                // Torsion demand on the vertical faces above the provided side area raises the
                // count per face to ceil(ARTorsion * mult_4 / (2 * bar area)); e.g. 6 * 0.667 with
                // bar area 1 gives 2. Within one section the count only grows.
                if (ARTorsion[i] * mult_4 > Afc2)
                {
                    if (face_bars_number == 0)
                    {
                        p_ini = p_L[p_ind];
                    }
                    int new_num = (int)Math.Ceiling(ARTorsion[i] * mult_4 / (Tors_Area_sum * 2));
                    // If the current side-bar run began before this span's support, it is emitted
                    // up to that support with the old count, so the new count starts at
                    // p_L[p_ind].
                    if (p_ini < p_L[p_ind])
                    {
                        Create_Torsion_Rebars(new Points(p_ini, 0, true),
                    new Points(p_R[p_ind], 0, true),
                    torsion_bar_ind, face_bars_number * 2, Sections[k].Height);
                        p_ini = p_L[p_ind];
                    }
                    face_bars_number = new_num;
                    Afc2 = Tors_Area_sum * face_bars_number * 2;
                }
                // At the last station the open side-bar run ends at p_R[p_ind1].
                if (i == AR_Loc.Count - 1)
                {
                    Create_Torsion_Rebars(new Points(p_ini, 0, true),
                    new Points(p_R[p_ind1], 0, true),
                    torsion_bar_ind, face_bars_number * 2, Sections[k].Height);
                }

            }
            // Runs still open after the last station are placed here.
            if (sum1 != 0)
            {

                Create_Long_Rebar_Adc(new Points(startbar, -cover, true),
                    new Points(endbar, -cover, true),
                    diams,
                    -90, true, 1, sum1, anchor_left, anchor_right);

                sum1 = 0;
            }
            if (reinforcebottom != 0)
            {
                Create_Long_Rebar_Adc(new Points(startbot, cover - V.Max(), true),
                    new Points(endbot, cover - V.Max(), true),
                    diams,
                    90, true, 2, reinforcebottom, anchor_left_bot, anchor_right_bot);

                reinforcebottom = 0;
            }

        }
        /// <summary>
        /// Chooses the bar type giving the least provided area for reinforce_area, extends the
        /// marked ends by that bar's anchorage, and hands the bar to Create_Long_Rebar.
        /// </summary>
        public void Create_Long_Rebar_Adc(Points p1, Points p2,
                List<int> bars_ind, double angle, bool samedir, int line, double reinforce_area, bool anchor1, bool anchor2)
        {
            int j = 0;
            // The first type is the starting choice, and another replaces it only if its count
            // times area is strictly smaller. E.g. for a need of 5.0 with areas 2.0 and 1.3, 3 x
            // 2.0 = 6.0 against 4 x 1.3 = 5.2, so four bars of the second type are used.
            int num_reinf = (int)Math.Ceiling(reinforce_area / configuration.rebars[bars_ind[j]].Area);

            double area = num_reinf * configuration.rebars[bars_ind[j]].Area;
            // From here on j holds the bar type, not a position in bars_ind.
            j = bars_ind[j];
            for (int index = 1; index < bars_ind.Count; index++)
            {
                int c_num_0 = (int)Math.Ceiling(reinforce_area / configuration.rebars[bars_ind[index]].Area);
                if (area > c_num_0 * configuration.rebars[bars_ind[index]].Area)
                {
                    j = bars_ind[index];
                    num_reinf = c_num_0;
                }
            }
            // Positive angles (bottom bars) extend by AT_L, others by AC_L.
            if (anchor1)
            {
                p1 -= new Points(angle > 0 ? configuration.rebars[j].AT_L : configuration.rebars[j].AC_L, 0, true);
            }
            if (anchor2)
            {
                p2 += new Points(angle > 0 ? configuration.rebars[j].AT_L : configuration.rebars[j].AC_L, 0, true);
            }
            Create_Long_Rebar(p1, p2, j, angle, samedir, line, num_reinf);
        }
        /// <summary>
        /// Rebuilds the support faces from P, shifts and widths, then ties, then bar trimming and
        /// provided areas. Ties and bars read p_L/p_R, so the faces must be rebuilt first.
        /// </summary>
        public void Update()
        {
            p_L.Clear();
            p_R.Clear();
            for (int i = 0; i < P.Count; i++)
            {
                // An end support with a zero width on one side gets one face pair widened to the
                // front beam width; e.g. end P 0, cb 0.4, ct 0 and front width 0.3 give -0.2 and
                // 0.2. An interior support uses whichever side has width, and adds nothing when
                // both widths are zero.
                if (cb[i] == 0 || ct[i] == 0)
                {
                    if (i == 0 || i == P.Count - 1)
                    {
                        if (cb[i] != 0)
                        {
                            p_L.Add(Math.Min(P[i] + moveC_Bot[i] - (cb[i] / 2), P[i] + moveC_Bot[i] - (Front_Beam_Width[i] / 2)));
                            p_R.Add(Math.Max(P[i] + moveC_Bot[i] + (cb[i] / 2), P[i] + moveC_Bot[i] + (Front_Beam_Width[i] / 2)));
                        }
                        else if (ct[i] != 0)
                        {
                            p_L.Add(Math.Min(P[i] + moveC_Bot[i] - (Front_Beam_Width[i] / 2), P[i] + moveC_Top[i] - (ct[i] / 2)));
                            p_R.Add(Math.Max(P[i] + moveC_Bot[i] + (Front_Beam_Width[i] / 2), P[i] + moveC_Top[i] + (ct[i] / 2)));
                        }
                        else
                        {
                            p_L.Add(Math.Min(P[i] + moveC_Bot[i] - (Front_Beam_Width[i] / 2), Math.Min(P[i] + moveC_Bot[i] - (cb[i] / 2), P[i] + moveC_Top[i] - (ct[i] / 2))));
                            p_R.Add(Math.Max(P[i] + moveC_Bot[i] + (Front_Beam_Width[i] / 2), Math.Max(P[i] + moveC_Bot[i] + (cb[i] / 2), P[i] + moveC_Top[i] + (ct[i] / 2))));
                        }
                    }
                    else
                    {
                        if (cb[i] != 0)
                        {
                            p_L.Add(P[i] + moveC_Bot[i] - (cb[i] / 2));
                            p_R.Add(P[i] + moveC_Bot[i] + (cb[i] / 2));
                        }
                        if (ct[i] != 0)
                        {
                            p_L.Add(P[i] + moveC_Top[i] - (ct[i] / 2));
                            p_R.Add(P[i] + moveC_Top[i] + (ct[i] / 2));
                        }
                    }
                }
                else
                {
                    // With both widths present, the pair spans the union of the top and bottom
                    // supports; e.g. bottom 0.4 and top 0.3 centred at 5 give 4.8 and 5.2.
                    p_L.Add(Math.Min(P[i] + moveC_Bot[i] - (cb[i] / 2), P[i] + moveC_Top[i] - (ct[i] / 2)));
                    p_R.Add(Math.Max(P[i] + moveC_Bot[i] + (cb[i] / 2), P[i] + moveC_Top[i] + (ct[i] / 2)));
                }
            }

            // An empty Tie_Pos means no ties have been laid out yet, so spacings are computed from
            // demand; otherwise the existing spacings are only checked.
            bool check_required = false;
            if (Tie_Pos.Count==0)
            {
                check_required = true;
            }
            Update_Ties(check_required);

            // Bars are trimmed against the inner faces of the first and last supports.
            Update_Long_Rebar(p_R[0], p_L.Last());
            Update_Long_Rebar(p_R[0], p_L.Last());
        }
        /// <summary>
        /// Decimal places used when comparing bar ends with support limits.
        /// </summary>
        int round = 5;
        /// <summary>
        /// The first pass walks the stations span by span. It splits each span into an end zone of
        /// length Long_I after the left support, a middle zone, and an end zone of length Long_J
        /// before the right support, and it either tightens S1, S2 and S3 to what the demand needs
        /// or records warnings. The second pass lays out the ties of each span and rebuilds Tie_Pos
        /// and the ACTie curve.
        /// </summary>
        public void Update_Ties(bool check_required)
        {
            //Calulo de cuantia minima de conductos por metro
            double Confinements_Bars_Dir2 = 0;
            double Min_Area_reinf_s = 0;
            // Tie area per set is the first section's Confinements_Bars_Dir2 times a tie bar area,
            // and the required spacing is that area divided by ARTie; e.g. 2 x 0.71 = 1.42 over a
            // demand of 10 gives 0.142.
            if (AR_Loc.Count != 0)
            {
                Confinements_Bars_Dir2 = Sections[0].Rect_Rebar.Confinements_Bars_Dir2;
                Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[Sections[0].Rect_Rebar.Ties_Unique[0].Rebar_ind].Area;

            }
            int p_mult_ind = 0;
            int p_mult_ind1 = 1;


            ACTie.Clear();
            AC_Loc_TIE.Clear();
            Tie_warning.Clear();

            bool first_tie_dist = true;
            bool last_tie_dist = true;
            for (int i = 0; i < AR_Loc.Count; i++)
            {
                // Stations in the left end zone govern S1. With a positive tie area, a zero ARTie
                // gives an infinite required spacing, which neither lowers S1 nor raises a
                // warning.
                if (AR_Loc[i] <= p_R[p_mult_ind] + tie_Distributions[p_mult_ind].Long_I)
                {
                    Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[p_mult_ind].ind_tie1].Area;

                    if (!check_required)
                    {
                        if (tie_Distributions[p_mult_ind].S1 > Min_Area_reinf_s / ARTie[i])
                            Tie_warning.Add("On location " + AR_Loc[i] + ", requires shear reinforcement");
                    }
                    else
                    {
                        tie_Distributions[p_mult_ind].S1 = Math.Min(tie_Distributions[p_mult_ind].S1, Min_Area_reinf_s / ARTie[i]);
                    }
                }
                else if (AR_Loc[i] <= p_L[p_mult_ind1] - tie_Distributions[p_mult_ind].Long_J)
                {
                    // The middle zone governs S2, using the second tie bar.
                    Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[p_mult_ind].ind_tie2].Area;
                    // At the first middle station, demand is interpolated back to the start of the
                    // zone; e.g. stations 0.5 (8) and 1.0 (6) with the zone starting at 0.8 give 8
                    // - 4 x 0.3 = 6.8. This needs a previous station.
                    if (first_tie_dist)
                    {
                        first_tie_dist = false;
                        double mask0 = (ARTie[i] - ARTie[i - 1]) / (AR_Loc[i] - AR_Loc[i - 1]);
                        mask0 = (mask0 * (p_R[p_mult_ind] + tie_Distributions[p_mult_ind].Long_I - AR_Loc[i - 1])) + ARTie[i - 1];

                        if (!check_required)
                        {
                            if (tie_Distributions[p_mult_ind].S2 > Min_Area_reinf_s / mask0)
                                Tie_warning.Add("On location " + (p_R[p_mult_ind] + tie_Distributions[p_mult_ind].Long_I) + ", requires shear reinforcement");
                        }
                        else
                        {
                            tie_Distributions[p_mult_ind].S2 = Math.Min(tie_Distributions[p_mult_ind].S2, Min_Area_reinf_s / mask0);
                        }
                    }
                    if (!check_required)
                    {
                        if (tie_Distributions[p_mult_ind].S2 > Min_Area_reinf_s / ARTie[i])
                            Tie_warning.Add("On location " + AR_Loc[i] + ", requires shear reinforcement");
                    }
                    else
                    {
                        tie_Distributions[p_mult_ind].S2 = Math.Min(tie_Distributions[p_mult_ind].S2, Min_Area_reinf_s / ARTie[i]);
                    }
                }
                else
                {
                    // The right end zone governs S3, using the third tie bar.
                    Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[p_mult_ind].ind_tie3].Area;
                    // Demand interpolated at the start of the right zone bounds S2, because that
                    // point ends the middle zone.
                    if (last_tie_dist)
                    {
                        last_tie_dist = false;
                        double mask0 = (ARTie[i] - ARTie[i - 1]) / (AR_Loc[i] - AR_Loc[i - 1]);
                        mask0 = (mask0 * (p_L[p_mult_ind1] - tie_Distributions[p_mult_ind].Long_J - AR_Loc[i - 1])) + ARTie[i - 1];


                        if (!check_required)
                        {
                            if (tie_Distributions[p_mult_ind].S2 > Min_Area_reinf_s / mask0)
                                Tie_warning.Add("On location " + (p_L[p_mult_ind1] - tie_Distributions[p_mult_ind].Long_J) + ", requires shear reinforcement");
                        }
                        else
                        {
                            tie_Distributions[p_mult_ind].S2 = Math.Min(tie_Distributions[p_mult_ind].S2, Min_Area_reinf_s / mask0);
                        }
                    }
                    if (!check_required)
                    {
                        if (tie_Distributions[p_mult_ind].S3 > Min_Area_reinf_s / ARTie[i])
                            Tie_warning.Add("On location " + AR_Loc[i] + ", requires shear reinforcement");
                    }
                    else
                    {
                        tie_Distributions[p_mult_ind].S3 = Math.Min(tie_Distributions[p_mult_ind].S3, Min_Area_reinf_s / ARTie[i]);
                    }
                }
                // After each station the spacings pass through Geometrycs.redondearabajo with step
                // 0.01.
                tie_Distributions[p_mult_ind].S1 = Geometrycs.redondearabajo(tie_Distributions[p_mult_ind].S1, 0.01);
                tie_Distributions[p_mult_ind].S2 = Geometrycs.redondearabajo(tie_Distributions[p_mult_ind].S2, 0.01);
                tie_Distributions[p_mult_ind].S3 = Geometrycs.redondearabajo(tie_Distributions[p_mult_ind].S3, 0.01);
                // Crossing the next support's left face starts the next span and resets both
                // interpolation flags. The pass stops if there is no distribution for the new
                // span.
                if (p_L[p_mult_ind1] <= AR_Loc[i] && p_mult_ind1 < p_L.Count - 1)
                {
                    p_mult_ind++;
                    p_mult_ind1++;
                    first_tie_dist = true;
                    last_tie_dist = true;
                    if (tie_Distributions.Count <= p_mult_ind)
                    {
                        break;
                    }
                }

            }

            Tie_Pos.Clear();
            p_mult_ind = 0;
            p_mult_ind1 = 1;
            for (int i = 0; i < tie_Distributions.Count; i++)
            {
                // TripleLine lays out the ties over the clear length between the faces, rounded to
                // 3 decimals. Its positions are relative to p_R[i] and become absolute here.
                tie_Distributions[i].TripleLine(Math.Round(p_L[i + 1] - p_R[i], 3), Parameters.first_tie_beam, Parameters.first_tie_beam, check_required);
                foreach (double k in tie_Distributions[i].Tie_Pos)
                {
                    Tie_Pos.Add(k + p_R[i]);
                }
                Update_tie_area_used(p_mult_ind, p_mult_ind1, Confinements_Bars_Dir2);
                p_mult_ind++;
                p_mult_ind1++;
            }
        }
        /// <summary>
        /// Appends the provided tie area per unit length of one span to ACTie as flat steps. Each
        /// zone with nonzero length adds its start and end with the same value, and a zero-length
        /// zone adds nothing. E.g. p_R 0 and p_L 5, Long_I 0.5 with S1 0.1, a middle zone with S2
        /// 0.2, Long_J 0.5 with S3 0.1 and tie area 1.42 give (0,14.2), (0.5,14.2), (0.5,7.1),
        /// (4.5,7.1), (4.5,14.2), (5,14.2).
        /// </summary>
        public void Update_tie_area_used(int i_p1, int i_p2, double Confinements_Bars_Dir2)
        {
            double start_point = p_R[i_p1];

            double Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[i_p1].ind_tie1].Area;

            AC_Loc_TIE.Add(start_point);
            // The 0 placeholder at the span start is overwritten by the first nonzero zone instead
            // of getting a second point there.
            ACTie.Add(0);

            if (tie_Distributions[i_p1].Long_I != 0)
            {

                ACTie[ACTie.Count - 1] = Min_Area_reinf_s / tie_Distributions[i_p1].S1;
                start_point = p_R[i_p1] + tie_Distributions[i_p1].Long_I;

                AC_Loc_TIE.Add(start_point);
                ACTie.Add(Min_Area_reinf_s / tie_Distributions[i_p1].S1);
            }
            if (tie_Distributions[i_p1].Long_C != 0)
            {
                Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[i_p1].ind_tie2].Area;
                if (ACTie[ACTie.Count - 1] == 0)
                {
                    ACTie[ACTie.Count - 1] = Min_Area_reinf_s / tie_Distributions[i_p1].S2;
                }
                else
                {
                    AC_Loc_TIE.Add(start_point);
                    ACTie.Add(Min_Area_reinf_s / tie_Distributions[i_p1].S2);
                }

                start_point = p_L[i_p2] - tie_Distributions[i_p1].Long_J;

                AC_Loc_TIE.Add(start_point);
                ACTie.Add(Min_Area_reinf_s / tie_Distributions[i_p1].S2);
            }
            if (tie_Distributions[i_p1].Long_J != 0)
            {

                Min_Area_reinf_s = Confinements_Bars_Dir2 * configuration.rebars[tie_Distributions[i_p1].ind_tie3].Area;
                if (ACTie[ACTie.Count - 1] == 0)
                {
                    ACTie[ACTie.Count - 1] = Min_Area_reinf_s / tie_Distributions[i_p1].S3;
                }
                else
                {
                    AC_Loc_TIE.Add(start_point);
                    ACTie.Add(Min_Area_reinf_s / tie_Distributions[i_p1].S3);
                }
                start_point = p_L[i_p2];
                AC_Loc_TIE.Add(start_point);
                ACTie.Add(Min_Area_reinf_s / tie_Distributions[i_p1].S3);
            }
        }
        /// <summary>
        /// Steel volume per bar type, rebuilt by every Update_Long_Rebar; side bars are added to
        /// the same lists.
        /// </summary>
        public List<int> Vol_LongRebar_ind = new List<int>();
        public List<double> Vol_LongRebar = new List<double>();
        /// <summary>
        /// Tie volume per span, indexed like tie_Distributions.
        /// </summary>
        public List<int> Vol_TieRebar_ind = new List<int>();
        public List<double> Vol_TieRebar = new List<double>();
        /// <summary>
        /// Rebuilds each bar's piece against the support faces. Ends in the outer support zones are
        /// anchored with stacking offsets and 90 degree ends, other ends are pulled out of interior
        /// supports, and lengths are rounded. It then totals volumes and builds ACTop and ACBot,
        /// adding each bar's area with linear ramps over the anchorage length at free ends.
        /// </summary>
        public void Update_Long_Rebar(double P_1R, double P_2L)
        {
            Vol_LongRebar_ind = new List<int>();
            Vol_LongRebar = new List<double>();
            Vol_TieRebar_ind = new List<int>();
            Vol_TieRebar = new List<double>();

            List<double> ind_Sec_Long_Top_s = new List<double>();
            List<double> ind_Sec_Long_Top_e = new List<double>();
            List<double> Top_Loc_S = new List<double>();
            List<double> Top_Loc_E = new List<double>();

            List<double> Top_bar_Area = new List<double>();
            List<double> Location_Long_Top = new List<double>();
            List<double> ind_Sec_Long_Bot_s = new List<double>();
            List<double> ind_Sec_Long_Bot_e = new List<double>();

            List<double> Bot_Loc_S = new List<double>();
            List<double> Bot_Loc_E = new List<double>();
            List<double> Bot_Bar_Area = new List<double>();
            List<double> Location_Long_Bot = new List<double>();
            // Clearance from support faces, used both for the end-zone limits and for pulling
            // interior ends out of supports.
            double offset = Parameters.beam_min_rebar_distace_from_column;
            double hook_angle = Parameters.hook_45;
            // Inner limits of the end zones; e.g. p_R[0] 0.2 and offset 0.05 give 0.25.
            P_1R += offset;
            P_2L -= offset;
            for (int i = 0; i < Long_Rebar_ind.Count; i++)
            {

                // The current ends come from the midpoint and the piece's Long1.
                Points p1 = new Points(Long_Rebar_Pos[i].PsX - Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2f, Long_Rebar_Pos[i].PsY, true);
                Points p2 = new Points(Long_Rebar_Pos[i].PsX + Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2f, Long_Rebar_Pos[i].PsY, true);
                Points dif1 = new Points(0, 0, true);
                int rebar_ind = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
                // Branch for bars with an end in the first or last support zone.
                if (Math.Round(p1.PsX, round) <= P_1R || Math.Round(p2.PsX, round) >= P_2L)
                {

                    double offset_rebar = Parameters.beam_Adicional_rebar_offset;
                    int mult = 1;
                    int rebar_ind0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
                    double ag0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle1;
                    double ag1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle2;
                    double llength0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook1;
                    double llength1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook2;
                    int index0 = 0;
                    // Such a bar becomes 0 (bottom) or 2 (top). For top bars mult is -1, because
                    // Create_Long_Rebar swaps their end angles, so the piece's first and second
                    // angles belong to the right and left ends.
                    switch (Long_Rebar_flip[i])
                    {
                        case 1:
                            Long_Rebar_flip[i] = 0;
                            break;
                        case 3:
                            Long_Rebar_flip[i] = 2;
                            break;
                    }
                    if (Long_Rebar_flip[i] == 2)
                    {
                        mult = -mult;
                    }

                    // A left end that is newly inside the zone gets the order after the current
                    // maximum and a 90 degree end.
                    if (Math.Round(p1.PsX, round) <= P_1R)
                    {
                        if (Long_rebar_L_side[i] == -1)
                        {
                            Long_rebar_L_side[i] = Long_rebar_L_side.Max() + 1;
                            if (mult == 1)
                            {
                                ag0 = 90f;
                            }
                            else
                            {
                                ag1 = 90f;

                            }
                        }
                        for (int j = 0; j < i; j++)
                        {
                            if (Long_Rebar_flip[j] == Long_Rebar_flip[i] && Long_rebar_L_side[j] != -1)
                            {
                                index0++;
                            }
                        }
                        index0 -= Long_Rebar_Line[i];
                        Points p1_0 = p1;
                        p1 = new Points(p_L[0] + cover + offset_rebar * (Long_Rebar_Line[i] + Long_rebar_L_side[i]), p1.PsY, true);
                        dif1 = (p1 - p1_0) / 2f;
                    }
                    else
                    {
                        // A left end leaving the zone drops its order to -1 and takes the hook_45
                        // angle.
                        if (Long_rebar_L_side[i] != -1)
                        {
                            Long_rebar_L_side[i] = -1;
                            if (mult == 1)
                            {
                                ag0 = hook_angle;
                            }
                            else
                            {
                                ag1 = hook_angle;

                            }
                        }

                        int r_ind = 0;
                        int r_ind1 = 1;
                        // Finds the first support whose right face plus offset is not left of the
                        // end. An end inside that zone moves to the left face minus offset; e.g.
                        // faces 3.0 to 3.4, offset 0.05 and end 3.2 give 2.95.
                        while (p1.PsX > p_R[r_ind] + offset && r_ind < p_L.Count - 1)
                        {
                            if (r_ind < p_L.Count - 1)
                            {
                                r_ind++;
                                r_ind1++;
                            }
                        }
                        Points p1_0 = p1;
                        if (p1.PsX > p_L[r_ind] - offset)
                        {
                            p1 = new Points(p_L[r_ind] - offset, p1.PsY, true);
                        }
                        dif1 = (p1 - p1_0) / 2f;
                    }
                    // The right end mirrors the left, using Long_rebar_R_side and p_R.Last().
                    if (Math.Round(p2.PsX, round) >= P_2L)
                    {
                        if (Long_rebar_R_side[i] == -1)
                        {
                            Long_rebar_R_side[i] = Long_rebar_R_side.Max() + 1;
                            if (mult == 1)
                            {
                                ag1 = 90f;
                            }
                            else
                            {
                                ag0 = 90f;
                            }
                        }
                        for (int j = 0; j < i; j++)
                        {
                            if (Long_Rebar_flip[j] == Long_Rebar_flip[i] && Long_rebar_R_side[j] != -1)
                            {
                                index0++;
                            }
                        }
                        index0 -= Long_Rebar_Line[i];
                        Points p1_0 = p2;
                        p2 = new Points(p_R.Last() - cover - offset_rebar * (Long_Rebar_Line[i] + Long_rebar_R_side[i]), p2.PsY, true);
                        dif1 = ((p2 - p1_0) / 2f) + dif1;
                    }
                    else
                    {
                        if (Long_rebar_R_side[i] != -1)
                        {
                            Long_rebar_R_side[i] = -1;
                            if (mult == 1)
                            {
                                ag1 = hook_angle;
                            }
                            else
                            {
                                ag0 = hook_angle;
                            }
                        }

                        int r_ind = 0;
                        int r_ind1 = 1;
                        // Finds the support whose following left face minus offset is not passed
                        // by the end. An end inside that support's zone moves to its right face
                        // plus offset.
                        while (p2.PsX > p_L[r_ind1] - offset)
                        {
                            if (r_ind < p_L.Count - 1)
                            {
                                r_ind++;
                                r_ind1++;
                            }
                        }
                        Points p1_0 = p2;
                        if (p2.PsX < p_R[r_ind] + offset)
                        {
                            p2 = new Points(p_R[r_ind] + offset, p2.PsY, true);
                        }
                        dif1 = ((p2 - p1_0) / 2f) + dif1;
                    }
                    Long_Rebar_ lr = new Long_Rebar_(p1, p2,
                                rebar_ind, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces, 
                                llength0, llength1);
                    // Difference to the length given by Geometrycs.redondear with step
                    // beam_Round_Bar_Lenght. Each free end moves outward by it, and the midpoint
                    // by half of it.
                    double diff_length = Geometrycs.redondear(lr.Long, Parameters.beam_Round_Bar_Lenght) - lr.Long;
                    if (Long_rebar_L_side[i] == -1 || Long_rebar_R_side[i] == -1)
                    {
                        if (Long_rebar_L_side[i] == -1)
                        {
                            p1 -= new Points(diff_length, 0, true);
                            dif1 -= new Points(diff_length/2f, 0, true);
                        }
                        if (Long_rebar_R_side[i] == -1)
                        {
                            p2 += new Points(diff_length, 0, true);
                            dif1 += new Points(diff_length/2f, 0, true);
                        }
                        lr = new Long_Rebar_(p1, p2,
                                rebar_ind, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces,
                                llength0, llength1);
                    }
                    // The piece is replaced in place in the shared list, so the index kept in
                    // Long_Rebar_ind stays valid.
                    Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = lr;

                    // The midpoint shifts by half the sum of the end moves; e.g. left -0.1 and
                    // right +0.04 give -0.03.
                    Long_Rebar_Pos[i] = Long_Rebar_Pos[i] + dif1;
                }
                else
                {
                    // Branch for bars with both ends inside. Flags change to 1 or 3, and any
                    // anchored end is released to hook_45, on the swapped end for top bars.
                    int rebar_ind0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
                    double ag0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle1;
                    double ag1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle2;
                    double llength0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook1;
                    double llength1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook2;
                    int index0 = -1;
                    int index1 = -1;
                    switch (Long_Rebar_flip[i])
                    {
                        case 0:
                            Long_Rebar_flip[i] = 1;
                            if (Long_rebar_L_side[i] != -1)
                            {
                                Long_rebar_L_side[i] = -1;
                                ag0 = hook_angle;
                            }
                            if (Long_rebar_R_side[i] != -1)
                            {
                                Long_rebar_R_side[i] = -1;
                                ag1 = hook_angle;
                            }
                            break;
                        case 2:
                            Long_Rebar_flip[i] = 3;
                            if (Long_rebar_L_side[i] != -1)
                            {
                                Long_rebar_L_side[i] = -1;
                                ag1 = hook_angle;
                            }
                            if (Long_rebar_R_side[i] != -1)
                            {
                                Long_rebar_R_side[i] = -1;
                                ag0 = hook_angle;
                            }
                            break;
                    }

                    // Both ends are pulled out of interior support zones, as in the branch above.
                    int r_ind = 0;
                    int r_ind1 = 1;
                    while (p1.PsX > p_R[r_ind] + offset && r_ind < p_L.Count - 1)
                    {
                        if (r_ind < p_L.Count - 1)
                        {
                            r_ind++;
                            r_ind1++;
                        }
                    }
                    Points p1_0 = p1;
                    index0 = r_ind;
                    if (p1.PsX >= p_L[r_ind] - offset)
                    {
                        p1 = new Points(p_L[r_ind] - offset, p1.PsY, true);
                    }
                    dif1 = (p1 - p1_0) / 2f;
                    p1_0 = p2;
                    r_ind = 0;
                    r_ind1 = 1;
                    while (p2.PsX > p_L[r_ind1] - offset)
                    {
                        if (r_ind < p_L.Count - 1)
                        {
                            r_ind++;
                            r_ind1++;
                        }
                    }
                    index1 = r_ind;
                    if (p2.PsX <= p_R[r_ind] + offset)
                    {
                        p2 = new Points(p_R[r_ind] + offset, p2.PsY, true);
                    }
                    dif1 = ((p2 - p1_0) / 2f) + dif1;
                    Long_Rebar_ lr = new Long_Rebar_(p1, p2,
                                rebar_ind0, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces,
                                llength0, llength1);

                    // A rounded length below the bar's Minimun_lenght is raised to that minimum,
                    // with the extension split evenly between the ends; e.g. length 1.93 and
                    // minimum 2.4 move each end 0.235. Because the split is symmetric, the
                    // midpoint stays in place.
                    double diff_length = Geometrycs.redondear(lr.Long, Parameters.beam_Round_Bar_Lenght);
                    if (diff_length < configuration.rebars[rebar_ind].Minimun_lenght)
                    {
                        diff_length = configuration.rebars[rebar_ind].Minimun_lenght - lr.Long;

                    }
                    else
                    {
                        diff_length -= lr.Long;
                    }
                    diff_length /= 2;
                    p1 -= new Points(diff_length, 0, true);
                    p2 += new Points(diff_length, 0, true);

                    lr = new Long_Rebar_(p1, p2,
                                rebar_ind0, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces,
                                llength0, llength1);
                    Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = lr;
                    Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = new Long_Rebar_(p1, p2,
                                rebar_ind0, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces,
                                llength0, llength1);

                    Long_Rebar_Pos[i] = Long_Rebar_Pos[i] + dif1;
                    // A bar not anchored at both ends, whose two ends resolve to the same support
                    // index and whose midpoint lies over that support within half a rounding step,
                    // is recentred on that support.
                    if (Long_rebar_Main_line[i] == -1 && index1 == index0)
                    {
                        if (Long_Rebar_Pos[i].PsX >= p_L[index1] - Parameters.beam_Round_Bar_Lenght / 2 && Long_Rebar_Pos[i].PsX <= p_R[index0] + Parameters.beam_Round_Bar_Lenght / 2)
                        {
                            Long_Rebar_Pos[i].PsX = (new Points((p_R[index0] + p_L[index1]) / 2, 0, true)).PsX;
                        }
                    }
                }
                // Bottom bars feed the ACBot records with an area of bar area times pieces. At a
                // free end the area ramps over AT_L from the bar end inward; at an anchored end it
                // steps at p_L[0] or p_R.Last().
                if (Long_Rebar_flip[i] == 0 || Long_Rebar_flip[i] == 1)
                {

                    double Area = configuration.rebars[rebar_ind].Area * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces;
                    double br_pos = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2f;
                    double rebar_pos = Long_Rebar_Pos[i].PsX;
                    double lk = 0;
                    double local0 = (rebar_pos - br_pos);
                    if (Long_rebar_L_side[i] == -1)
                    {
                        lk = configuration.rebars[rebar_ind].AT_L;
                    }
                    else
                    {
                        local0 = p_L[0];
                    }

                    Bot_Bar_Area.Add(Area);
                    if (lk == 0)
                    {
                        Bot_Loc_S.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                        ind_Sec_Long_Bot_s.Add(local0);
                    }
                    else
                    {
                        // The ramp start is clamped to the first support's right face.
                        if (local0 < p_R[0])
                        {
                            local0 = p_R[0];
                        }
                        Bot_Loc_S.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                        local0 = (rebar_pos - br_pos + lk);
                        // A ramp running past the last support's left face counts only the
                        // developed fraction; e.g. a ramp from 4.8 to 5.4 cut at 5.0 keeps (5.0 -
                        // 5.4 + 0.6) / 0.6 = 1/3 of the area.
                        if (local0 > p_L.Last())
                        {
                            Bot_Bar_Area[Bot_Bar_Area.Count - 1] = Bot_Bar_Area[Bot_Bar_Area.Count - 1] * (p_L.Last() - local0 + lk) / lk;
                            local0 = p_L.Last();
                        }
                        ind_Sec_Long_Bot_s.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                    }
                    // For the right end, ind_Sec_Long_Bot_e is the bar end and Bot_Loc_E the start
                    // of the ramp down, clamped at p_R[0] with the same proportional cut.
                    local0 = (rebar_pos + br_pos);
                    if (Long_rebar_R_side[i] == -1)
                    {
                        lk = configuration.rebars[rebar_ind].AT_L;
                    }
                    else
                    {
                        lk = 0;
                        local0 = p_R.Last();
                    }
                    if (lk == 0)
                    {
                        Bot_Loc_E.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                        ind_Sec_Long_Bot_e.Add(local0);
                    }
                    else
                    {
                        ind_Sec_Long_Bot_e.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                        local0 = (rebar_pos + br_pos - lk);
                        if (local0 < p_R[0])
                        {

                            Bot_Bar_Area[Bot_Bar_Area.Count - 1] = Bot_Bar_Area[Bot_Bar_Area.Count - 1] * (local0 + lk - p_R[0]) / lk;
                            local0 = p_R[0];
                        }
                        Bot_Loc_E.Add(local0);
                        if (!Location_Long_Bot.Contains(local0))
                            Location_Long_Bot.Add(local0);
                    }
                }
                // Top bars build the same records for ACTop, using AC_L.
                if (Long_Rebar_flip[i] == 2 || Long_Rebar_flip[i] == 3)
                {
                    double Area = configuration.rebars[rebar_ind].Area * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces;
                    double br_pos = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2f;
                    double rebar_pos = Long_Rebar_Pos[i].PsX;
                    double lk = 0;
                    double local0 = (rebar_pos - br_pos);
                    if (Long_rebar_L_side[i] == -1)
                    {
                        lk = configuration.rebars[rebar_ind].AC_L;
                    }
                    else
                    {
                        local0 = p_L[0];
                    }

                    Top_bar_Area.Add(Area);

                    if (lk == 0)
                    {
                        Top_Loc_S.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                        ind_Sec_Long_Top_s.Add(local0);
                    }
                    else
                    {
                        if (local0 < p_R[0])
                        {
                            local0 = p_R[0];
                        }
                        Top_Loc_S.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                        local0 = (rebar_pos - br_pos + lk);
                        if (local0 > p_L.Last())
                        {
                            Top_bar_Area[Top_bar_Area.Count - 1] = Top_bar_Area[Top_bar_Area.Count - 1] * (p_L.Last() - local0 + lk) / lk;
                            local0 = p_L.Last();
                        }
                        ind_Sec_Long_Top_s.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                    }
                    local0 = (rebar_pos + br_pos);
                    if (Long_rebar_R_side[i] == -1)
                    {
                        lk = configuration.rebars[rebar_ind].AC_L;
                    }
                    else
                    {
                        lk = 0;
                        local0 = p_R.Last();
                    }
                    if (lk == 0)
                    {
                        Top_Loc_E.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                        ind_Sec_Long_Top_e.Add(local0);
                    }
                    else
                    {
                        ind_Sec_Long_Top_e.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                        local0 = (rebar_pos + br_pos - lk);
                        if (local0 < p_R[0])
                        {

                            Top_bar_Area[Top_bar_Area.Count - 1] = Top_bar_Area[Top_bar_Area.Count - 1] * (local0 + lk - p_R[0]) / lk;
                            local0 = p_R[0];
                        }
                        Top_Loc_E.Add(local0);
                        if (!Location_Long_Top.Contains(local0))
                            Location_Long_Top.Add(local0);
                    }
                }
                // Volumes are grouped by bar type as piece volume times pieces.
                int ind_vol = Vol_LongRebar_ind.IndexOf(rebar_ind);
                if (ind_vol == -1)
                {
                    Vol_LongRebar_ind.Add(rebar_ind);
                    Vol_LongRebar.Add(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces);
                }
                else
                {
                    Vol_LongRebar[ind_vol] += Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces;
                }
            }
            //update torsion rebars
            for (int i = 0; i < Torsion_Rebar_ind.Count; i++)
            {
                // Side bars add to the same grouped volumes.
                int ind_vol = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Rebar_ind;
                int Ind_Vol0 = Vol_LongRebar_ind.IndexOf(ind_vol);
                if (Ind_Vol0 == -1)
                {
                    Vol_LongRebar_ind.Add(ind_vol);
                    Vol_LongRebar.Add(Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Number_pieces);
                }
                else
                {
                    Vol_LongRebar[Ind_Vol0] += Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Number_pieces;
                }
            }
            //update ties rebars
            int lastind = -1;
            double lastvol = 0;
            // Each span's tie volume is the sum, over its three zones, of the zone quantity times
            // the tie plus hook volume of that zone's section. Get_tie_Hook_Vol runs only when the
            // section index differs from the zone before, including the previous span's last zone.
            for (int i = 0; i < tie_Distributions.Count; i++)
            {
                Vol_TieRebar_ind.Add(i);
                Vol_TieRebar.Add(0);
                if (lastind != tie_Distributions[i].index1)
                {
                    lastind = tie_Distributions[i].index1;
                    Sections[lastind].Rect_Rebar.Get_tie_Hook_Vol();
                    lastvol = (Sections[lastind].Rect_Rebar.Tie_volum + Sections[lastind].Rect_Rebar.Hook_volum);
                }
                Vol_TieRebar[i] += lastvol * tie_Distributions[i].quantity1;
                if (lastind != tie_Distributions[i].index2)
                {
                    lastind = tie_Distributions[i].index2;
                    Sections[lastind].Rect_Rebar.Get_tie_Hook_Vol();
                    lastvol = (Sections[lastind].Rect_Rebar.Tie_volum + Sections[lastind].Rect_Rebar.Hook_volum);
                }
                Vol_TieRebar[i] += lastvol * tie_Distributions[i].quantity2;
                if (lastind != tie_Distributions[i].index3)
                {
                    lastind = tie_Distributions[i].index3;
                    Sections[lastind].Rect_Rebar.Get_tie_Hook_Vol();
                    lastvol = (Sections[lastind].Rect_Rebar.Tie_volum + Sections[lastind].Rect_Rebar.Hook_volum);
                }
                Vol_TieRebar[i] += lastvol * tie_Distributions[i].quantity3;
            }

            //update view values
            ACBot.Clear();
            AC_Loc_BOT.Clear();
            ACTop.Clear();
            AC_Loc_TOP.Clear();

            // Breakpoints are sorted so the curves are built from left to right.
            Location_Long_Top.Sort();
            Location_Long_Bot.Sort();

            // For each breakpoint, h4 lists the bars that reach full area there from the left, and
            // h5 the bars that start to lose area there.
            for (int index = 0; index < Location_Long_Top.Count; index++)
            {

                List<int> h4 = new List<int>();
                List<int> h5 = new List<int>();
                for (int index0 = 0; index0 < ind_Sec_Long_Top_s.Count; index0++)
                {
                    if (ind_Sec_Long_Top_s[index0] == Location_Long_Top[index])
                    {
                        h4.Add(index0);
                    }
                    if (ind_Sec_Long_Top_e[index0] == Location_Long_Top[index])
                    {
                        h5.Add(index0);
                    }
                }
                // Points are clamped to the beam's ends.
                double o = Location_Long_Top[index];
                if (o < P[0])
                {
                    o = P[0];
                }
                if (o > P.Last())
                {
                    o = P.Last();
                }
                // A new point inherits the running value of the last point.
                int i0 = AC_Loc_TOP.IndexOf(o);
                if (i0 == -1)
                {
                    double g = 0;
                    if (index != 0)
                    {
                        g = ACTop.Last();
                    }
                    i0 = AC_Loc_TOP.Count;
                    AC_Loc_TOP.Add(o);
                    ACTop.Add(g);
                }
                foreach (int k in h4)
                {
                    double bh = 0;
                    // A step start inserts a duplicate point so the curve jumps, except at the
                    // beam start. A ramp instead adds the fraction (x - start) / ramp length to
                    // the points inside it, e.g. half the area at the middle of the ramp. Full
                    // area is then added at this point.
                    if (Top_Loc_S[k] == ind_Sec_Long_Top_s[k])
                    {
                        bh = AC_Loc_TOP[i0];
                        if (o != P[0])
                        {
                            AC_Loc_TOP.Insert(i0, bh);
                            ACTop.Insert(i0, ACTop[i0]);
                            i0++;
                        }
                    }
                    else
                    {

                        for (int i1 = AC_Loc_TOP.IndexOf(Top_Loc_S[k]); i1 < AC_Loc_TOP.Count; i1++)
                        {
                            int ind = k;
                            if (AC_Loc_TOP[i1] < ind_Sec_Long_Top_s[ind])
                            {
                                ACTop[i1] += Top_bar_Area[ind] * (AC_Loc_TOP[i1] - Top_Loc_S[ind]) / (ind_Sec_Long_Top_s[ind] - Top_Loc_S[ind]);
                            }
                            else
                            {
                                break;
                            }
                        }
                    }
                    ACTop[i0] += Top_bar_Area[k];
                }
                foreach (int k in h5)
                {
                    double dh = 0;
                    // A step end duplicates the point and subtracts after it. A ramp end subtracts
                    // the full area at the bar end and the fraction (x - Bot/Top_Loc_E) / ramp
                    // length at points inside, so the value falls linearly to zero.
                    if (Top_Loc_E[k] == ind_Sec_Long_Top_e[k])
                    {
                        dh = AC_Loc_TOP[i0];
                        if (o != P.Last())
                        {
                            AC_Loc_TOP.Insert(i0, dh);
                            ACTop.Insert(i0, ACTop[i0]);
                            i0++;
                            ACTop[i0] -= Top_bar_Area[k];
                        }
                    }
                    else
                    {
                        dh = Top_Loc_E[k];
                        ACTop[i0] -= Top_bar_Area[k];
                        for (int i1 = AC_Loc_TOP.IndexOf(Top_Loc_E[k]); i1 < AC_Loc_TOP.Count; i1++)
                        {
                            int ind = k;
                            if (AC_Loc_TOP[i1] < ind_Sec_Long_Top_e[ind])
                            {
                                ACTop[i1] -= Top_bar_Area[ind] * (AC_Loc_TOP[i1] - Top_Loc_E[ind]) / (ind_Sec_Long_Top_e[ind] - Top_Loc_E[ind]);
                            }
                            else
                            {
                                break;
                            }
                        }
                    }

                }
            }

            // ACBot is built the same way from the bottom records.
            for (int index = 0; index < Location_Long_Bot.Count; index++)
            {

                List<int> h4 = new List<int>();
                List<int> h5 = new List<int>();
                for (int index0 = 0; index0 < ind_Sec_Long_Bot_s.Count; index0++)
                {
                    if (ind_Sec_Long_Bot_s[index0] == Location_Long_Bot[index])
                    {
                        h4.Add(index0);
                    }
                    if (ind_Sec_Long_Bot_e[index0] == Location_Long_Bot[index])
                    {
                        h5.Add(index0);
                    }
                }
                double o = Location_Long_Bot[index];
                if (o < P[0])
                {
                    o = P[0];
                }
                if (o > P.Last())
                {
                    o = P.Last();
                }
                int i0 = AC_Loc_BOT.IndexOf(o);
                if (i0 == -1)
                {
                    double g = 0;
                    if (index != 0)
                    {
                        g = ACBot.Last();
                    }
                    i0 = AC_Loc_BOT.Count;
                    AC_Loc_BOT.Add(o);
                    ACBot.Add(g);
                }
                foreach (int k in h4)
                {
                    double bh = 0;
                    if (Bot_Loc_S[k] == ind_Sec_Long_Bot_s[k])
                    {
                        bh = AC_Loc_BOT[i0];
                        if (o != P[0])
                        {
                            AC_Loc_BOT.Insert(i0, bh);
                            ACBot.Insert(i0, ACBot[i0]);
                            i0++;
                        }
                    }
                    else
                    {

                        for (int i1 = AC_Loc_BOT.IndexOf(Bot_Loc_S[k]); i1 < AC_Loc_BOT.Count; i1++)
                        {
                            int ind = k;
                            if (AC_Loc_BOT[i1] < ind_Sec_Long_Bot_s[ind])
                            {
                                ACBot[i1] += Bot_Bar_Area[ind] * (AC_Loc_BOT[i1] - Bot_Loc_S[ind]) / (ind_Sec_Long_Bot_s[ind] - Bot_Loc_S[ind]);
                            }
                            else
                            {
                                break;
                            }
                        }
                    }
                    ACBot[i0] += Bot_Bar_Area[k];
                }
                foreach (int k in h5)
                {
                    double dh = 0;
                    if (Bot_Loc_E[k] == ind_Sec_Long_Bot_e[k])
                    {
                        dh = AC_Loc_BOT[i0];
                        if (o != P.Last())
                        {
                            AC_Loc_BOT.Insert(i0, dh);
                            ACBot.Insert(i0, ACBot[i0]);
                            i0++;
                            ACBot[i0] -= Bot_Bar_Area[k];
                        }
                    }
                    else
                    {
                        dh = Bot_Loc_E[k];
                        ACBot[i0] -= Bot_Bar_Area[k];
                        for (int i1 = AC_Loc_BOT.IndexOf(Bot_Loc_E[k]); i1 < AC_Loc_BOT.Count; i1++)
                        {
                            int ind = k;
                            if (AC_Loc_BOT[i1] < ind_Sec_Long_Bot_e[ind])
                            {
                                ACBot[i1] -= Bot_Bar_Area[ind] * (AC_Loc_BOT[i1] - Bot_Loc_E[ind]) / (ind_Sec_Long_Bot_e[ind] - Bot_Loc_E[ind]);
                            }
                            else
                            {
                                break;
                            }
                        }
                    }

                }
            }

        }
        /// <summary>
        /// Adds one bar group between p1 and p2. Ends within dist_from_column of the outer support
        /// faces are anchored: pulled back to cover plus a stacking offset, given a 90 degree end
        /// and a corner slot. Other ends keep their x. The group is split at splice points when it
        /// is longer than the bar's Maximum_lenght and splice fractions exist; otherwise it is
        /// registered in the shared piece list and in every parallel list.
        /// </summary>
        public void Create_Long_Rebar(Points p1, Points p2, int bar_ind, double angle, bool samedir, int line, int bars_number)
        {
            double dist_from_column = Parameters.beam_min_rebar_distace_from_column;
            double offset_rebar = Parameters.beam_Adicional_rebar_offset;
            int k = -1;
            int L_Side = 0;
            int R_Side = 0;
            double left = Math.Round(p_R[0] + dist_from_column, round);
            double right = Math.Round(p_L.Last() - dist_from_column, round);
            int L = 0;
            // The ends are ordered so p1 is the left one.
            if (Math.Round(p1.PsX, round) > Math.Round(p2.PsX, round))
            {
                Points pr0 = p1;
                p1 = p2;
                p2 = pr0;
            }
            // For an anchored left end, L counts the existing bars of the same face already
            // anchored on the left, so each new one takes the next line. k becomes 0 for bottom
            // bars and 2 for top bars.
            if (Math.Round(p1.PsX, round) <= left)
            {
                if (angle >= 0)
                {
                    L = 0;
                    for (int index = 0; index < Long_Rebar_ind.Count; index++)
                    {
                        if (Long_Rebar_flip[index] == 0 && Long_rebar_L_side[index] != -1)
                        {
                            L++;
                        }
                    }
                    k = 0;
                }
                else
                {
                    L = 0;
                    for (int index = 0; index < Long_Rebar_ind.Count; index++)
                    {
                        if (Long_Rebar_flip[index] == 2 && Long_rebar_L_side[index] != -1)
                        {
                            L++;
                        }
                    }
                    k = 2;
                }
                // L_Side takes the running L_Corner slot, except that a free slot 0 is taken
                // first, after which the counter jumps to 2. When there are no bars yet, a bar
                // reaching both ends takes slot 1.
                bool same_edge_temp = false;
                if (Long_rebar_L_side.Count == 0)
                {
                    if (Math.Round(p2.PsX, round) >= right)
                    {
                        L_Corner = 1;
                    }
                }
                else
                {
                    if (!Long_rebar_L_side.Contains(0))
                    {
                        same_edge_temp = true;
                        L_Corner = 0;
                    }
                }
                L_Side = L_Corner;
                if (same_edge_temp)
                {
                    L_Corner = 1;
                }
                L_Corner++;
            }
            else
            {
                L_Side = -1;
            }

            // For an anchored right end, the same line count is made on the right; R_Side takes
            // R_Corner, which then increments.
            if (Math.Round(p2.PsX, round) >= right)
            {
                if (angle >= 0)
                {
                    L = 0;
                    for (int index = 0; index < Long_Rebar_ind.Count; index++)
                    {
                        if (Long_Rebar_flip[index] == 0 && Long_rebar_R_side[index] != -1)
                        {
                            L++;
                        }
                    }
                    k = 0;
                }
                else
                {
                    L = 0;
                    for (int index = 0; index < Long_Rebar_ind.Count; index++)
                    {
                        if (Long_Rebar_flip[index] == 2 && Long_rebar_R_side[index] != -1)
                        {
                            L++;
                        }
                    }
                    k = 2;
                }
                R_Side = R_Corner;
                R_Corner++;
            }
            else
            {
                R_Side = -1;
            }
            // With no anchored end, the caller's line is kept and k becomes 1 (bottom) or 3 (top).
            if (k == -1)
            {
                L = line;
                if (angle >= 0)
                {
                    k = 1;
                }
                else
                {
                    k = 3;
                }
            }
            if (Math.Round(p1.PsX, round) <= left)
            {
                if (angle >= 0)
                {
                    p1 = new Points(p_L[0] + cover + (offset_rebar * (L + L_Side)), offset_rebar * L + p1.PsY, true);
                }
                else
                {

                    p1 = new Points(p_L[0] + cover + (offset_rebar * (L + L_Side)), -offset_rebar * L + p1.PsY, true);
                }
            }
            else
            {
                // Free ends only move vertically, by the line offset.
                p1 += new Points(0, ((angle >= 0 ? 1 : -1) * offset_rebar * L), true);
            }
            if (Math.Round(p2.PsX, round) >= right)
            {
                if (angle >= 0)
                {
                    p2 = new Points(p_R.Last() - cover - (offset_rebar * (L + R_Side)), offset_rebar * L + p2.PsY, true);
                }
                else
                {

                    p2 = new Points(p_R.Last() - cover - (offset_rebar * (L + R_Side)), -offset_rebar * L + p2.PsY, true);
                }
            }
            else
            {
                p2 += new Points(0, ((angle >= 0 ? 1 : -1) * offset_rebar * L), true);
            }
            // End angles are 90 at anchored ends. At free ends they are the absolute bar angle
            // when Hook_ADC is set, and 0 otherwise. For top bars the pair is swapped to follow
            // the piece's end order.
            double angle0 = 0;
            if (Hook_ADC)
            {
                angle0 = angle;
            }
            double llength0 = L_Side == -1 ? Math.Abs(angle0) : 90;
            double llength1 = R_Side == -1 ? Math.Abs(angle0) : 90;
            if (angle < 0)
            {
                double temp = llength0;
                llength0 = llength1;
                llength1 = temp;
            }
            Long_Rebar_ long_Rebar_ = new Long_Rebar_(p1, p2, bar_ind, llength0, llength1, true, bars_number);
            // The length difference to Geometrycs.redondeararriba with step beam_Round_Bar_Lenght
            // goes to the free ends, half to each when both are free. A bar anchored at both ends
            // keeps its length.
            double diff_length = Geometrycs.redondeararriba(long_Rebar_.Long, Parameters.beam_Round_Bar_Lenght) - long_Rebar_.Long;
            if (L_Side == -1 || R_Side == -1)
            {
                if (L_Side == -1 && R_Side == -1)
                {
                    diff_length = diff_length / 2;
                    p1 -= new Points(diff_length, 0, true);
                    p2 += new Points(diff_length, 0, true);
                }
                else
                {
                    if (L_Side == -1)
                    {
                        p1 -= new Points(diff_length, 0, true);
                    }
                    if (R_Side == -1)
                    {
                        p2 += new Points(diff_length, 0, true);
                    }
                }
                long_Rebar_ = new Long_Rebar_(p1, p2, bar_ind, llength0, llength1, true, bars_number);
            }
            // Bottom bars use Beam_Bot_Splice and split into 2 staggered groups; top bars use
            // Beam_Top_Splice and 1 group.
            List<double> beamLenghtF;
            int number_dif;
            if (k == 0 || k == 1)
            {
                beamLenghtF = Parameters.Beam_Bot_Splice; number_dif = 2;
            }
            else
            {
                beamLenghtF = Parameters.Beam_Top_Splice; number_dif = 1;
            }
            if (long_Rebar_.Long > configuration.rebars[bar_ind].Maximum_lenght && beamLenghtF.Count > 0)
            {
                Split_long_Rebar(p1, p2, bar_ind, llength0, llength1, true, bars_number, L_Side, R_Side, k, L, beamLenghtF, number_dif);
            }
            else
            {
                // The main line is 0 only for bars anchored at both ends.
                Long_Rebar_ind.Add(Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar_));
                Points pp = (p1 + p2) / 2f;
                double angle1 = Geometrycs.Get_Angle(p2 - p1);
                Long_rebar_L_side.Add(L_Side);
                Long_rebar_R_side.Add(R_Side);
                Long_Rebar_flip.Add(k);
                Long_Rebar_Pos.Add(pp);
                Long_Rebar_Angle.Add(angle1);
                Long_Rebar_Line.Add(L);
                if (L_Side != -1 && R_Side != -1)
                {
                    Long_rebar_Main_line.Add(0);
                }
                else
                {
                    Long_rebar_Main_line.Add(-1);
                }
            }
        }
        /// <summary>
        /// Splits an over-length bar group into lapped pieces in two phases. First it lists
        /// candidate cut x values: for each span and each splice fraction, that fraction of the
        /// clear span from the left support plus half a lap. Extra cuts are inserted where two
        /// candidates are more than the maximum length apart, and the list ends with p2. Then, for
        /// each group, it walks the candidates and cuts wherever a piece would exceed the limit,
        /// overlapping the next piece by one lap.
        /// </summary>
        public void Split_long_Rebar(Points p1, Points p2,
            int bar_ind, double ag1, double ag2, bool samedir, int number_pieces,
            int L_C, int R_C, int flip, int Lin, List<double> beamLenghtF, int number_dif)
        {
            Long_Rebar_ long_Rebar_;
            Points pp;
            double angle0;
            double beam_len = configuration.rebars[bar_ind].Maximum_lenght;
            bool temp_bool3 = false;
            List<double> p_points_temp = new List<double>();
            List<bool> y = new List<bool>();
            // Lap and anchorage length: AT_L for bottom bars (flip 0 or 1) and AC_L for top bars.
            bool hook_rebar = flip == 0 || flip == 1;
            double left_length = hook_rebar ? configuration.rebars[bar_ind].AT_L : configuration.rebars[bar_ind].AC_L;
            int index = 0;
            int index1 = 1;
            double length_beam = p_L[1] - p_R[0];
            long_Rebar_ = new Long_Rebar_(p1, p2,
                bar_ind, ag1, 0, samedir, number_pieces);
            // index and index1 walk consecutive face pairs, and each pass after the first advances
            // them. The pass where index1 equals p_L.Count adds p2 as the final candidate and ends
            // the loop.
            while (index1 < p_L.Count)
            {
                for (int i = 0; i < beamLenghtF.Count; i++)
                {
                    double p2_in = p2.PsX;
                    double p1_in = 0;
                    if (i == 0)
                    {
                        if (temp_bool3)
                        {

                            index++;
                            index1++;

                            p1_in = p_points_temp.Last();
                        }
                        else
                        {
                            p1_in = p1.PsX - long_Rebar_.Long + long_Rebar_.Long1;
                        }

                    }
                    else
                    {
                        p1_in = p_points_temp.Last();
                    }
                    if (index1 < p_L.Count)
                    {

                        length_beam = p_L[index1] - p_R[index];
                        // Candidate cut; e.g. p_R 0.2, next p_L 5.2, fraction 0.25 and lap 0.8
                        // give 0.2 + 1.25 + 0.4 = 1.85.
                        p2_in = (p_R[index] + length_beam * beamLenghtF[i]) + (left_length / 2);
                    }
                    else
                    {

                        p1_in = p_points_temp.Last() - long_Rebar_.Long + long_Rebar_.Long1;
                        i = beamLenghtF.Count;
                    }

                    // When the gap from the previous cut is too long, extra cuts are added every
                    // maximum length while the gap exceeds twice that length, then one more at the
                    // midpoint. A midpoint inside the support zone moves to the support's left
                    // face less the clearance.
                    if ((p2_in - p1_in) > beam_len)
                    {
                        double pb = 0;
                        while ((p2_in - p1_in) > beam_len * 2)
                        {
                            pb = (p_points_temp.Count > 0 ? p_points_temp.Last() : p1_in) + beam_len;
                            y.Add(false);
                            p_points_temp.Add(pb);
                            p1_in = pb;
                        }
                        pb = ((p_points_temp.Count > 0 ? p_points_temp.Last() : p1_in) + p2_in) / 2;
                        if (pb > p_L[index] - Parameters.beam_min_rebar_distace_from_column && pb < p_R[index] + Parameters.beam_min_rebar_distace_from_column)
                        {
                            pb = p_L[index] - Parameters.beam_min_rebar_distace_from_column;
                        }
                        y.Add(false);
                        p_points_temp.Add(pb);
                    }

                    // y marks candidates already used by a cut, so later groups skip them; every
                    // candidate starts unused.
                    y.Add(false);
                    p_points_temp.Add(p2_in);

                }
                temp_bool3 = true;

            }
            long_Rebar_ = null;
            Points p0 = p1;
            Points p3 = new Points(p_points_temp[0], p2.PsY, true);
            int index_main_line = 0;
            int counter = 0;
            double last_diff_len = 0;
            // Each group repeats the walk over the same candidates with its share of the pieces.
            for (int index2 = 0; index2 < number_dif; index2++)
            {
                double l1 = ag1;
                double l2 = ag2;
                // Pieces are shared among the groups, with the last group taking the remainder;
                // e.g. 5 pieces in 2 groups give 2 and 3.
                int nb = number_pieces / number_dif;
                if (index2 == number_dif - 1)
                {
                    nb = number_pieces - counter;
                }
                else
                {
                    counter += nb;
                }
                p0 = p1;
                p3 = new Points(p_points_temp[0], p2.PsY, true);
                long_Rebar_ = new Long_Rebar_(p0, p3, bar_ind, l1, 0, samedir, nb);
                index_main_line = 0;
                double diff_length = long_Rebar_.Long - long_Rebar_.Long1;
                // A bar shorter than 1.2 times the maximum length works with 60% of it, and
                // beam_len is set back to Maximum_lenght at the next cut.
                if (p2.PsX - p1.PsX + (diff_length * 2) < beam_len * 1.2)
                {
                    beam_len = beam_len * 0.6;
                }
                int index0 = 0;
                while (index0 < p_points_temp.Count)
                {

                    // Skips candidates already marked by an earlier cut.
                    while (y[index0])
                    {

                        index0++;
                    }
                    double p3_in = (p_points_temp[index0]);
                    double diff_in = 0;
                    if (index0 == p_points_temp.Count - 1)
                    {
                        diff_in = long_Rebar_.Long - long_Rebar_.Long1;
                    }
                    // Cuts at the previous candidate when reaching this one would exceed the
                    // length limit, or when the last_diff_len set by an earlier group is exceeded,
                    // so the groups splice at different places.
                    if ((p3_in - p0.PsX + diff_length + diff_in > beam_len && index0 > 0) || (last_diff_len !=0 && (p3_in - p0.PsX) > last_diff_len))
                    {
                        if (last_diff_len != 0)
                        {
                            last_diff_len = 0;
                        }

                        double p3_0 = 0;
                        if (index0 != 1)
                        {
                            p3_0 = (p_points_temp[index0] - p_points_temp[index0 - 2]) + diff_length + diff_in;
                        }
                        else
                        {
                            p3_0 = (p_points_temp[index0] - p1.PsX) + diff_length + diff_in;
                        }
                        // If the span from two candidates back is under the limit, the candidate
                        // before this one is marked so that later groups skip it.
                        if (p3_0 < beam_len)
                        {
                            y[index0 - 1] = true;
                        }

                        if (beam_len != configuration.rebars[bar_ind].Maximum_lenght)
                        {
                            beam_len = configuration.rebars[bar_ind].Maximum_lenght;
                        }
                        long_Rebar_ = new Long_Rebar_(p0, p3, bar_ind, l1, 0, samedir, nb);
                        double diffr0 = 0;
                        double diffr1 = 0;
                        int flip_in = hook_rebar ? 1 : 3;
                        double correct_length = (Geometrycs.redondearabajo(long_Rebar_.Long, Parameters.beam_Round_Bar_Lenght) - long_Rebar_.Long);
                        // The first piece keeps the group's left slot and flag, and carries the
                        // anchored-end angle (the first angle for bottom bars, the second for top
                        // bars). Its cut end shifts by correct_length.
                        if (p0 == p1)
                        {
                            Long_rebar_L_side.Add(L_C);
                            p3 += new Points(correct_length, 0, true);
                            if (hook_rebar)
                            {

                                diffr0 = l1;
                                l1 = 0;
                            }
                            else
                            {

                                diffr1 = l2;
                                l2 = 0;
                            }
                            flip_in = flip;
                            diff_length = 0;
                        }
                        else
                        {
                            Long_rebar_L_side.Add(-1);
                        }
                        // A piece ending exactly at p2 takes the right slot.
                        if (p3 == p2)
                        {
                            Long_rebar_R_side.Add(R_C);
                            p0 -= new Points(correct_length, 0, true);

                            diffr1 = l2;
                        }
                        else
                        {
                            Long_rebar_R_side.Add(-1);
                            if (diffr0 == 0 && diffr1 == 0)
                            {
                                p3 += new Points(correct_length, 0, true);
                            }
                        }
                        // Each cut piece is registered in the shared list and appended to every
                        // parallel list.
                        long_Rebar_ = new Long_Rebar_(p0, p3, bar_ind, diffr0, diffr1, samedir, nb);
                        Long_Rebar_ind.Add(Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar_));
                        pp = (p0 + p3) / 2f;
                        angle0 = Geometrycs.Get_Angle(p3 - p0);
                        Long_Rebar_flip.Add(flip_in);
                        Long_Rebar_Pos.Add(pp);
                        Long_Rebar_Angle.Add(angle0);
                        Long_Rebar_Line.Add(Lin);
                        Long_rebar_Main_line.Add(index_main_line);
                        if (index_main_line == 1)
                        {
                            index_main_line = 0;
                        }
                        else
                        {
                            index_main_line++;
                        }
                        // The next piece starts one lap before this cut; e.g. a cut at 1.85 with
                        // lap 0.8 starts it at 1.05.
                        p0 = new Points(p3.PsX - left_length, p0.PsY, true);
                        p3 = new Points(p_points_temp[index0], p2.PsY, true);

                    }
                    else
                    {
                        p3 = new Points(p_points_temp[index0], p2.PsY, true);
                    }
                    index0++;

                }
                // The last piece runs to the final candidate and takes the right slot, using l1
                // and l2 after the first piece has cleared the anchored-end angle. Its start moves
                // left so its length reaches the Geometrycs.redondeararriba value.
                long_Rebar_ = new Long_Rebar_(p0, p3, bar_ind, l1, l2, samedir, nb);
                p0 = new Points(p0.PsX - (Geometrycs.redondeararriba(long_Rebar_.Long, Parameters.beam_Round_Bar_Lenght) - long_Rebar_.Long), p0.PsY, true);
                long_Rebar_ = new Long_Rebar_(p0, p3, bar_ind, l1, l2, samedir, nb);
                Long_Rebar_ind.Add(Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar_));
                pp = (p0 + p3) / 2f;
                angle0 = Geometrycs.Get_Angle(p3 - p0);
                Long_rebar_L_side.Add(-1);
                Long_rebar_R_side.Add(R_C);
                Long_Rebar_flip.Add(flip);
                Long_Rebar_Pos.Add(pp);
                Long_Rebar_Angle.Add(angle0);
                Long_Rebar_Line.Add(Lin);
                Long_rebar_Main_line.Add(index_main_line);
                // Each group goes one line further.
                Lin++;
                // After the first group (even index), last_diff_len sets how far the next group
                // may run before its first cut, so that group's splices are offset.
                if (index2 % 2 == 0)
                {
                    if (long_Rebar_.Long < beam_len * 0.4)
                    {
                        last_diff_len = beam_len - long_Rebar_.Long1 ;
                    }
                    else
                    {
                        last_diff_len = beam_len;
                    }
                }
            }
        }
        /// <summary>
        /// Adds side bars with bars_number pieces between p1 and p2, and does nothing when
        /// bars_number is 0. Offsets for half of bars_number are spread evenly down the given
        /// height and rotated by the bar's angle; e.g. height 0.6 with 4 pieces gives offsets -0.2
        /// and -0.4.
        /// </summary>
        public void Create_Torsion_Rebars(Points p1, Points p2, int bar_ind, int bars_number, double beam_height)
        {
            if (bars_number != 0)
            {
                double p = 0;
                // p is 0, so only ends beyond the outer faces move, inward by cover.
                if (p1.PsX < p_R[0])
                {
                    p1 = new Points(p1.PsX + cover, p1.PsY, true);
                }
                else
                {
                    p1 = new Points(p1.PsX - p, p1.PsY, true);
                }
                if (p2.PsX > p_L.Last())
                {
                    p2 = new Points(p2.PsX - cover, p2.PsY, true);
                }
                else
                {
                    p2 = new Points(p2.PsX + p, p2.PsY, true);
                }
                Long_Rebar_ long_Rebar_ = new Long_Rebar_(p1, p2,
                        bar_ind, 0, 0, true, bars_number);
                bars_number = bars_number / 2;
                Points rebar_pos = (p1 + p2) / 2;
                // A side bar with an equal midpoint is replaced in place rather than duplicated;
                // this relies on Points equality.
                int ind = Torsion_Rebar_PosX.IndexOf(rebar_pos);
                if (ind == -1)
                {
                    Torsion_Rebar_ind.Add(Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar_));
                    Torsion_Rebar_PosX.Add(rebar_pos);
                    List<Points> points1 = new List<Points>();
                    for (int i = 1; i < bars_number + 1; i++)
                    {
                        double y = i * -beam_height / (bars_number + 1);
                        points1.Add(Geometrycs.Rotar_vector(new Points(0, y, true), Geometrycs.GetAngle(p1, p2)));
                    }
                    Torsion_Rebar_PosY.Add(points1);
                }
                else
                {
                    Torsion_Rebar_ind[ind] = Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar_);
                    Torsion_Rebar_PosX[ind] = rebar_pos;
                    List<Points> points1 = new List<Points>();
                    for (int i = 1; i < bars_number + 1; i++)
                    {
                        double y = i * -beam_height / (bars_number + 1);
                        points1.Add(Geometrycs.Rotar_vector(new Points(0, y, true), Geometrycs.GetAngle(p1, p2)));
                    }
                    Torsion_Rebar_PosY[ind] = points1;
                }
            }
        }
        /// <summary>
        /// Respaces the side bars at index ind. The height is rebuilt from the first offset as its
        /// length times (count + 1), rounded to 4 places, e.g. 0.2 with 2 offsets gives 0.6. Then
        /// bars_number offsets are spread evenly, and the piece count becomes twice bars_number.
        /// </summary>
        public void Torsion_Rebar_Change_Number(int ind, int bars_number)
        {

            double RebarStartToEnd = Math.Round(Torsion_Rebar_PosY[ind][0].Modulus()
                * (Torsion_Rebar_PosY[ind].Count + 1), 4);
            Points p1 = new Points(0, 0, true);
            Points p2 = Torsion_Rebar_PosY[ind][0];
            List<Points> points1 = new List<Points>();
            for (int i = 1; i < bars_number + 1; i++)
            {
                double y = i * -RebarStartToEnd / (bars_number + 1);
                // The rotation is the direction of the current first offset plus 90 degrees.
                points1.Add(Geometrycs.Rotar_vector(new Points(0, y, true), Geometrycs.GetAngle(p1, p2) + 90));
            }
            Torsion_Rebar_PosY[ind] = points1;
            Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[ind]].Number_pieces = bars_number * 2;
        }
        /// <summary>
        /// Shifts a bar one line by beam_Adicional_rebar_offset, changing only its stored midpoint
        /// and not its piece. Bottom bars (0, 1) count lines up from the soffit and top bars (2, 3)
        /// count down from the top, and a move that would take the line below 0 is ignored.
        /// </summary>
        public void Move(bool up, int ind)
        {
            double d = Parameters.beam_Adicional_rebar_offset;
            if (up)
            {
                if (Long_Rebar_flip[ind] == 0 || Long_Rebar_flip[ind] == 1)
                {
                    Long_Rebar_Line[ind]++;
                    Long_Rebar_Pos[ind] = Long_Rebar_Pos[ind] + new Points(0, d, true);
                }
                else
                {
                    if (Long_Rebar_Line[ind] > 0)
                    {
                        Long_Rebar_Line[ind]--;
                        Long_Rebar_Pos[ind] = Long_Rebar_Pos[ind] + new Points(0, d, true);
                    }
                }
            }
            else
            {
                if (Long_Rebar_flip[ind] == 0 || Long_Rebar_flip[ind] == 1)
                {
                    if (Long_Rebar_Line[ind] > 0)
                    {
                        Long_Rebar_Line[ind]--;
                        Long_Rebar_Pos[ind] = Long_Rebar_Pos[ind] + new Points(0, -d, true);
                    }
                }
                else
                {
                    Long_Rebar_Line[ind]++;
                    Long_Rebar_Pos[ind] = Long_Rebar_Pos[ind] + new Points(0, -d, true);
                }
            }
        }
        /// <summary>
        /// Full length of the piece, Long.
        /// </summary>
        public double GetRebarLength(int i)
        {
            return Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long;
        }
        /// <summary>
        /// Long1 of the piece, the distance Update_Long_Rebar uses between the two ends.
        /// </summary>
        public double GetRebarLenght1(int i)
        {
            return Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1;
        }
        /// <summary>
        /// Rebuilds the piece between new ends, keeping bar type, end angles, hook lengths and
        /// piece count. Only the midpoint x is updated, so the line offset in y is kept.
        /// </summary>
        public void Move(Points p1, Points p2, int i)
        {
            int rebar_ind = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
            double ag0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle1;
            double ag1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle2;
            double llength0 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook1;
            double llength1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Lenght_Hook2;
            Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = new Long_Rebar_(p1, p2, rebar_ind, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces, llength0, llength1);
            Long_Rebar_Pos[i] = new Points((p1 + p2).PsX / 2, Long_Rebar_Pos[i].PsY, true);
        }
        /// <summary>
        /// Same as Move for side bars, except that the whole midpoint is replaced.
        /// </summary>
        public void Move_torsion_rebar(Points p1, Points p2, int i)
        {
            int rebar_ind = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Rebar_ind;
            double ag0 = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Angle1;
            double ag1 = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Angle2;
            double llength0 = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Lenght_Hook1;
            double llength1 = Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Lenght_Hook2;
            Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]] = new Long_Rebar_(p1, p2, rebar_ind, Math.Abs(ag0), Math.Abs(ag1), true,
                                Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[i]].Number_pieces, llength0, llength1);
            Torsion_Rebar_PosX[i] = (p1 + p2) / 2;
        }
        /// <summary>
        /// Sets the shared piece's count to 0 instead of removing it, so the indices stored in
        /// Long_Rebar_ind and Torsion_Rebar_ind keep pointing at the same pieces. It then drops
        /// this bar's entries.
        /// </summary>
        public void Delete_Torsion_Rebar(int ind)
        {
            Data_Static.rebars_Pieces.long_Rebar_s[Torsion_Rebar_ind[ind]].Number_pieces = 0;
            Torsion_Rebar_ind.RemoveAt(ind);
            Torsion_Rebar_PosX.RemoveAt(ind);
            Torsion_Rebar_PosY.RemoveAt(ind);
        }
        /// <summary>
        /// Deletes one bar at the same index from every parallel list and zeroes its shared piece,
        /// as Delete_Torsion_Rebar does.
        /// </summary>
        public void Delete_Long_Rebar(int ind)
        {
            Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[ind]].Number_pieces = 0;
            Long_Rebar_ind.RemoveAt(ind);
            Long_Rebar_flip.RemoveAt(ind);
            Long_Rebar_Pos.RemoveAt(ind);
            Long_Rebar_Angle.RemoveAt(ind);
            Long_Rebar_Line.RemoveAt(ind);
            // Long_rebar_Main_line is removed only when it has an entry at this index.
            if (ind < Long_rebar_Main_line.Count)
            {
                Long_rebar_Main_line.RemoveAt(ind);
            }
            // Renumbers the stacking orders above the removed one so they stay contiguous, then
            // sets the corner counter to the next free slot.
            if (Long_rebar_L_side.Max() > 0)
            {
                if (Long_rebar_L_side[ind] != -1)
                {

                    // E.g. left orders [0, 1, 2, -1] with index 1 deleted: order 1 becomes 0 and
                    // order 2 becomes 1, L_Corner becomes 2, and after removal the list is [0, 1,
                    // -1].
                    for (int i = Long_rebar_L_side[ind]; i <= Long_rebar_L_side.Max(); i++)
                    {
                        int index0 = Long_rebar_L_side.IndexOf(i);
                        Long_rebar_L_side[index0]--;
                    }
                    L_Corner = Long_rebar_L_side.Max() + 1;
                }
            }
            else
            {
                // With no order above 0, the counter becomes one more than the largest remaining
                // order, or 0 when none remains; e.g. [0, -1] with index 0 deleted gives 0.
                L_Corner = Long_rebar_L_side.Where((s, k) => k != ind).DefaultIfEmpty(-1).Max() + 1;
            }
            // Right-side orders and R_Corner are renumbered the same way.
            if (Long_rebar_R_side.Max() > 0)
            {
                if (Long_rebar_R_side[ind] != -1)
                {

                    for (int i = Long_rebar_R_side[ind]; i <= Long_rebar_R_side.Max(); i++)
                    {
                        int index0 = Long_rebar_R_side.IndexOf(i);
                        Long_rebar_R_side[index0]--;
                    }
                    R_Corner = Long_rebar_R_side.Max() + 1;
                }
            }
            else
            {
                R_Corner = Long_rebar_R_side.Where((s, k) => k != ind).DefaultIfEmpty(-1).Max() + 1;
            }
            // The side lists are removed last, because the renumbering above needs the deleted
            // bar's order.
            Long_rebar_L_side.RemoveAt(ind);
            Long_rebar_R_side.RemoveAt(ind);
        }
    }

}
