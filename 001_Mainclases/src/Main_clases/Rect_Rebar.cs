/*
 * Models the longitudinal and transverse steel of one rectangular section: four corner bars,
 * evenly spaced bars along four edges, a perimeter tie, and any inner ties and single-leg hooks.
 * The constructors build the perimeter tie, take the corner points from it and fill each edge
 * through Create_Edge. Some of them then lay out inner ties through Create_automatic_ties, which
 * dispatches to CarculoEstribosH and CarculoEstribosW. Each placed tie or hook is registered in
 * the shared Data_Static.rebars_Pieces store, and the returned index is kept in parallel per-piece
 * lists, while Ties_Unique and Hook_Unique group equal pieces with repeat counts. Steel areas, leg
 * counts per direction and tie and hook volumes are running totals adjusted as pieces are added,
 * deleted or changed, so editing the lists directly leaves them stale; bar sizes and areas are
 * read from configuration.rebars.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using UnityEngine;
using System.Xml.Serialization;
using System.ComponentModel.Design;
using UnityEngine.Assertions.Must;
using UnityEngine.UI;
using Newtonsoft.Json;
using static Main_clases.Detailing;
namespace Main_clases
{
    /// <summary>
    /// All state lives in public fields, so a serializer sees the lists and running totals exactly
    /// as the methods below leave them.
    /// </summary>
    [Serializable]
    public class Rect_Rebar : IEquatable<Rect_Rebar>, ICloneable
    {
        /// <summary>
        /// Bar-size index into configuration.rebars for each edge, in creation order; the
        /// constructors create edges 0 to 3 as corner0→corner1, corner1→corner2, corner3→corner2
        /// and corner0→corner3.
        /// </summary>
        public List<int> Edge_bar_ind = new List<int>();
        /// <summary>
        /// Bar count per edge including both corner bars, so an edge with 4 holds 2 interior bars;
        /// Create_automatic_ties reads entries 0 and 3 to choose the inner tie layout.
        /// </summary>
        public List<int> Edgebarnumber = new List<int>();
        
        /// <summary>
        /// Interior bar positions per edge, one inner list per edge even when it is empty, ordered
        /// from the edge's start corner; hook and tie methods address a bar as (edge, position in
        /// this list).
        /// </summary>
        public List<List<Points>> Edge_barpos = new List<List<Points>>();
        /// <summary>
        /// Bar size of each corner, in the same order as Corner_barpos.
        /// </summary>
        public List<int> Corner_bar_ind = new List<int>();
        /// <summary>
        /// Centres of the four corner bars, taken from the perimeter tie; every edge is laid out
        /// between two of these points.
        /// </summary>
        public List<Points> Corner_barpos = new List<Points>();

        /// <summary>
        /// Tie_Flip, Tie_ind, Tie_pos and Tie_Angle are parallel lists with one entry per placed
        /// tie; entry 0 is the perimeter tie added by the constructors, and Create_Tie reads
        /// Tie_Flip.Last(), so it needs at least that entry.
        /// </summary>
        public List<int> Tie_Flip = new List<int>();
        /// <summary>
        /// Index returned by Data_Static.rebars_Pieces.Add_Tie_Rectangular, used later to fetch the
        /// piece from tie_Rebar_Rectangulars.
        /// </summary>
        public List<int> Tie_ind = new List<int>();
        /// <summary>
        /// Centre of each placed tie; the perimeter tie sits at the origin and inner ties at the
        /// average of their four corner points.
        /// </summary>
        public List<Points> Tie_pos = new List<Points>();
        /// <summary>
        /// Angle of each placed tie: the constructor rotation for the perimeter tie, the p1→p4 side
        /// direction for inner ties.
        /// </summary>
        public List<double> Tie_Angle = new List<double>();

        /// <summary>
        /// Hook_ind, Hook_flip, Hook_Pos and Hook_Angle are parallel lists with one entry per
        /// placed hook; Hook_ind indexes Data_Static.rebars_Pieces.hook_Rebar_s.
        /// </summary>
        public List<int> Hook_ind = new List<int>();
        /// <summary>
        /// Flip values cycle 0, 1, 2, 3, 0 in order of creation.
        /// </summary>
        public List<int> Hook_flip = new List<int>();
        /// <summary>
        /// Midpoint between the two bars each hook joins.
        /// </summary>
        public List<Points> Hook_Pos = new List<Points>();
        /// <summary>
        /// Direction from the first to the second bar; Delete_Hook and Change_Hook_rebar reuse it
        /// to decide which direction's leg area to adjust.
        /// </summary>
        public List<double> Hook_Angle = new List<double>();
        /// <summary>
        /// Total area of tie and hook legs counted in direction 3; it starts at two perimeter legs
        /// and inner ties and hooks add to it.
        /// </summary>
        public double Tie_area_Dir3;
        /// <summary>
        /// Same total for direction 2.
        /// </summary>
        public double Tie_area_Dir2;
        /// <summary>
        /// Summed volume of placed ties; the create and change methods adjust it incrementally and
        /// Get_tie_Hook_Vol rebuilds it from the unique groups.
        /// </summary>
        public double Tie_volum;
        /// <summary>
        /// Summed volume of placed hooks, kept the same way as Tie_volum.
        /// </summary>
        public double Hook_volum;

        /// <summary>
        /// Only the four-point constructor fills this: the two top corner bars plus the interior
        /// bars of edge 3; the other constructors leave it and Reinforce_area_Bot at zero.
        /// </summary>
        public double Reinforce_area_Top;//Area unicamente en las superficies 
        /// <summary>
        /// Two bottom corner bars plus the interior bars of edge 1, set by the four-point
        /// constructor only.
        /// </summary>
        public double Reinforce_area_Bot;
        /// <summary>
        /// Total longitudinal area: all corner bars plus the interior bars of every edge.
        /// </summary>
        public double Reinforce_area;//Area de todo el refuerzo 
        
        /// <summary>
        /// Leg counts start at 2 for the perimeter tie; each hook adds 1 and each inner tie adds 2
        /// in both directions.
        /// </summary>
        public int Confinements_Bars_Dir3 = 2;
        public int Confinements_Bars_Dir2 = 2;

        /// <summary>
        /// Distinct ties as found by IndexOf, with the flip of the first tie in each group and how
        /// many placed ties match it; the three lists stay index-aligned and are added to or
        /// removed from together.
        /// </summary>
        public List<Tie_Rebar_rectangular> Ties_Unique = new List<Tie_Rebar_rectangular>();
        public List<int> Ties_Unique_flip = new List<int>();
        public List<int> Ties_Unique_repeated = new List<int>();

        /// <summary>
        /// Distinct hooks with their repeat counts, kept aligned the same way.
        /// </summary>
        public List<Hook_Rebar_> Hook_Unique = new List<Hook_Rebar_>();
        public List<int> Hook_Unique_repeated = new List<int>();


        /// <summary>
        /// Leaves every list empty and both leg counts at 2; Create_Tie (Tie_Flip.Last) and
        /// Create_all_edges (Corner_barpos, Edge_bar_ind, Edgebarnumber) need those lists filled
        /// first.
        /// </summary>
        public Rect_Rebar() { }

        /// <summary>
        /// Builds the section from four points with separate top and bottom corner sizes, top and
        /// bottom edge bars and torsion bars on the two remaining sides; only the perimeter tie is
        /// placed, no inner ties.
        /// </summary>
        public Rect_Rebar(Points p1, Points p2, Points p3, Points p4, int corner_top_bar_ind, int corner_bot_bar_ind, int torsion_bar_ind, int edge_top_bar_ind, int edge_bot_bar_ind, int Number_Edge_Top_Bars, int Number_Edge_Bot_Bars, int NumberTorsion2Bars, int tie_bar_ind)
        {
            // The perimeter tie and corner positions use the larger of the two corner diameters,
            // so one offset serves all four corners; for example 16 and 20 give 20.
            double diam_ties = Math.Max(configuration.rebars[corner_top_bar_ind].Diam, configuration.rebars[corner_bot_bar_ind].Diam);

            Tie_Rebar_rectangular tie = new Tie_Rebar_rectangular(p1, p2, p3, p4, diam_ties, tie_bar_ind);
            // With the default 2 legs per direction, a tie bar of area 0.71 gives 1.42 in each
            // direction.
            Tie_area_Dir3 = Confinements_Bars_Dir3 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 = Confinements_Bars_Dir2 * configuration.rebars[tie_bar_ind].Area;


            // Ties_Unique is still empty here, so the add branch always runs and the group starts
            // with a count of 1.
            int index = Ties_Unique.IndexOf(tie);

            if (index == -1)
            {
                Ties_Unique.Add(tie);
                Ties_Unique_flip.Add(0);
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[index]++;
            }


            // The order of the four returned corner points fixes which sides the four Create_Edge
            // calls below build.
            Corner_barpos = tie.Corner_bar_pos(diam_ties, new Points(0, 0, true));
            // The global registry index is what Delete_Tie and the change methods later use to
            // find this tie.
            Tie_ind.Add(Data_Static.rebars_Pieces.Add_Tie_Rectangular(tie));
            Tie_Flip.Add(0);
            Tie_Angle.Add(0);
            Tie_pos.Add(new Points(0, 0, true));

            // Corners 0 and 3 get the top size and corners 1 and 2 the bottom size, matching edge
            // 3 (corner0→corner3) as the top edge and edge 1 (corner1→corner2) as the bottom edge.
            Corner_bar_ind.Add(corner_top_bar_ind);
            Corner_bar_ind.Add(corner_bot_bar_ind);
            Corner_bar_ind.Add(corner_bot_bar_ind);
            Corner_bar_ind.Add(corner_top_bar_ind);

            // Two corners of each size; for example top bars of area 2.84 give 5.68 before any
            // edge bars.
            Reinforce_area_Top += configuration.rebars[corner_top_bar_ind].Area * 2;
            Reinforce_area_Bot += configuration.rebars[corner_bot_bar_ind].Area * 2;
            Reinforce_area = Reinforce_area_Bot + Reinforce_area_Top;

            // areatemp snapshots the total before an edge so the difference is just that edge's
            // interior area; the torsion edges 0 and 2 add to Reinforce_area only.
            double areatemp = Reinforce_area;
            Create_Edge(Corner_barpos[0], Corner_barpos[1], torsion_bar_ind, NumberTorsion2Bars);
            areatemp = Reinforce_area;
            Create_Edge(Corner_barpos[1], Corner_barpos[2], edge_bot_bar_ind, Number_Edge_Bot_Bars);
            // Only edge 1's interior bars count toward the bottom area.
            Reinforce_area_Bot += Reinforce_area - areatemp;
            Create_Edge(Corner_barpos[3], Corner_barpos[2], torsion_bar_ind, NumberTorsion2Bars);
            areatemp = Reinforce_area;
            Create_Edge(Corner_barpos[0], Corner_barpos[3], edge_top_bar_ind, Number_Edge_Top_Bars);
            // Only edge 3's interior bars count toward the top area.
            Reinforce_area_Top += Reinforce_area - areatemp;

            // Rebuilds both volumes from the unique groups; at this point only the perimeter tie
            // exists.
            Get_tie_Hook_Vol();

        }
        /// <summary>
        /// Records a new bar size for one edge only; Reinforce_area and the edge positions are left
        /// as they are.
        /// </summary>
        public void Change_Rebar(int edge, int bar_ind)
        {
            Edge_bar_ind[edge] = bar_ind;
        }
        /// <summary>
        /// Replaces an edge's bar count: the old interior area (count − 2 bars) is taken out and
        /// the new one added at the edge's current size, then the positions are rebuilt; for area 2
        /// going from 4 to 5 bars, 4 is removed and 6 added.
        /// </summary>
        public void Change_Rebar_Number(int edge, int bar_num)
        {
            Reinforce_area -= configuration.rebars[Edge_bar_ind[edge]].Area * (Edgebarnumber[edge] - 2);
            Edgebarnumber[edge] = bar_num;
            Reinforce_area += configuration.rebars[Edge_bar_ind[edge]].Area * (bar_num - 2);
            Points pos2 = new Points(0, 0, true);
            Points pos1 = new Points(0, 0, true);
            // Each case uses the same start and end corners the constructors used for that edge,
            // so the rebuilt positions are again ordered from the same corner; an edge outside 0
            // to 3 leaves both points at the origin.
            switch (edge)
            {
                case 0:
                    pos2 = Corner_barpos[0];
                    pos1 = Corner_barpos[1];
                    break;
                case 1:
                    pos2 = Corner_barpos[1];
                    pos1 = Corner_barpos[2];
                    break;
                case 2:
                    pos2 = Corner_barpos[3];
                    pos1 = Corner_barpos[2];
                    break;
                case 3:
                    pos2 = Corner_barpos[0];
                    pos1 = Corner_barpos[3];
                    break;
            }
            // pos1 now holds the vector from the start corner to the end corner.
            pos1 -= pos2;
            Edge_barpos[edge].Clear();
            // For bar_num = 4 between (0,0) and (30,0) this yields (10,0) and (20,0); with 2 or
            // fewer the edge list stays empty.
            for (int i = 1; i < bar_num - 1; i++)
            {
                Points temp_point = pos2 + pos1 * i / (bar_num - 1);
                Edge_barpos[edge].Add(temp_point);
            }


        }
        /// <summary>
        /// Builds a width × height section with one bar size for all corners and one for all edges,
        /// then places inner ties automatically; NumberR2Bars goes to edges 0 and 2 and
        /// NumberR3Bars to edges 1 and 3.
        /// </summary>
        public Rect_Rebar(int edge_bar_ind, int NumberR3Bars, int NumberR2Bars, int corner_bar_ind, double width, double height, int tie_bar_ind)
        {
            Tie_Rebar_rectangular tie = new Tie_Rebar_rectangular(width, height, tie_bar_ind);
            Tie_area_Dir3 = Confinements_Bars_Dir3 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 = Confinements_Bars_Dir2 * configuration.rebars[tie_bar_ind].Area;




            // Ties_Unique is empty at this point, so the tie is always added with a count of 1.
            int index = Ties_Unique.IndexOf(tie);

            if (index == -1)
            {
                Ties_Unique.Add(tie);
                Ties_Unique_flip.Add(0);
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[index]++;
            }


            Corner_barpos = new List<Points>();
            // Corner centres are offset inside the tie by the corner bar diameter.
            Corner_barpos = tie.Corner_bar_pos(configuration.rebars[corner_bar_ind].Diam, new Points(0, 0, true));
            Tie_ind.Add(Data_Static.rebars_Pieces.Add_Tie_Rectangular(tie));
            Tie_Flip.Add(0);
            Tie_Angle.Add(0);
            Tie_pos.Add(new Points(0, 0, true));

            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);

            // Four corners of one size, e.g. area 5.1 each gives 20.4.
            Reinforce_area += configuration.rebars[corner_bar_ind].Area * 4;

            // The edge order must stay as it is: Create_automatic_ties, the Create_Tie_R2/R3
            // methods and the hook methods address Edge_barpos by these positions.
            Create_Edge(Corner_barpos[0], Corner_barpos[1], edge_bar_ind, NumberR2Bars);
            Create_Edge(Corner_barpos[1], Corner_barpos[2], edge_bar_ind, NumberR3Bars);
            Create_Edge(Corner_barpos[3], Corner_barpos[2], edge_bar_ind, NumberR2Bars);
            Create_Edge(Corner_barpos[0], Corner_barpos[3], edge_bar_ind, NumberR3Bars);
            // Inner ties need the edge positions, so this runs after all four edges; it keeps tie
            // 0, the perimeter tie.
            Create_automatic_ties(tie_bar_ind);
            Get_tie_Hook_Vol();
        }

        /// <summary>
        /// Same as the previous constructor, but the corner points are turned by rotation and inner
        /// ties are placed only when ties is true.
        /// </summary>
        public Rect_Rebar(int edge_bar_ind, int NumberR3Bars, int NumberR2Bars, int corner_bar_ind, double width, double height, int tie_bar_ind, double rotation, bool ties)
        {
            Tie_Rebar_rectangular tie = new Tie_Rebar_rectangular(width, height, tie_bar_ind);
            Tie_area_Dir3 = Confinements_Bars_Dir3 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 = Confinements_Bars_Dir2 * configuration.rebars[tie_bar_ind].Area;

            

            // Ties_Unique is empty here, so the tie is always added with a count of 1.
            int index = Ties_Unique.IndexOf(tie);
            
            if (index == -1)
            {
                Ties_Unique.Add(tie);
                Ties_Unique_flip.Add(0);
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[index]++;
            }

            Corner_barpos = new List<Points>();
            // Only the corner points, and through them the edges, are rotated; the tie object is
            // built unrotated and its rotation is recorded in Tie_Angle.
            foreach(Points p in tie.Corner_bar_pos(configuration.rebars[corner_bar_ind].Diam, new Points(0, 0, true)))
            {
                Corner_barpos.Add(Geometrycs.Rotar_vector(p, rotation,true));
            }
            Tie_ind.Add(Data_Static.rebars_Pieces.Add_Tie_Rectangular(tie));
            Tie_Flip.Add(0);
            Tie_Angle.Add(rotation);
            Tie_pos.Add(new Points(0, 0, true));

            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);
            Corner_bar_ind.Add(corner_bar_ind);

            Reinforce_area += configuration.rebars[corner_bar_ind].Area * 4;

            Create_Edge(Corner_barpos[0], Corner_barpos[1], edge_bar_ind, NumberR2Bars);
            Create_Edge(Corner_barpos[1], Corner_barpos[2], edge_bar_ind, NumberR3Bars);
            Create_Edge(Corner_barpos[3], Corner_barpos[2], edge_bar_ind, NumberR2Bars);
            Create_Edge(Corner_barpos[0], Corner_barpos[3], edge_bar_ind, NumberR3Bars);
            // When false, only the perimeter tie exists and both leg counts stay at 2.
            if (ties)
                Create_automatic_ties(tie_bar_ind);
            Get_tie_Hook_Vol();
        }

        /// <summary>
        /// Appends one edge: an entry goes into all three edge lists even when bar_num ≤ 2, so edge
        /// indices stay aligned with the calls; area is added only for interior bars, the corners
        /// being counted by the constructors.
        /// </summary>
        public void Create_Edge(Points pos2, Points pos1, int bar_ind, int bar_num)
        {
            Edge_bar_ind.Add(bar_ind);
            Edgebarnumber.Add(bar_num);

            Edge_barpos.Add(new List<Points>());

            // Two bars are just the corner bars, so nothing lies between them.
            if (bar_num > 2)
            {
                pos1 -= pos2;
                Reinforce_area += configuration.rebars[bar_ind].Area * (bar_num - 2);

                for (int i = 1; i < bar_num - 1; i++)
                {
                    // Bar i sits at fraction i/(bar_num − 1) of the edge; for bar_num = 5 from
                    // (0,0) to (0,40) this gives (0,10), (0,20) and (0,30).
                    Points temp_point = pos2 + pos1 * i / (bar_num - 1);


                    Edge_barpos.Last().Add(temp_point);

                }
            }
        }

        /// <summary>
        /// Rebuilds interior positions for edges already described in Edge_bar_ind and
        /// Edgebarnumber, one per corner, from corner i to corner i+1 and from the last corner back
        /// to corner 0. It appends to Edge_barpos and then writes Edge_barpos[i], so Edge_barpos
        /// must start empty. Here edges 2 and 3 run corner2→corner3 and corner3→corner0, the
        /// reverse of the constructors' order.
        /// </summary>
        public void Create_all_edges()
        {
            for (int i = 0; i < Corner_barpos.Count; i++)
            {
                Reinforce_area += configuration.rebars[Edge_bar_ind[i]].Area * (Edgebarnumber[i] - 2);
                Edge_barpos.Add(new List<Points>());
                Points pos1;
                Points pos2 = Corner_barpos[i];
                // The last corner closes the loop back to corner 0.
                if (i < Corner_barpos.Count - 1)
                    pos1 = Corner_barpos[i + 1] - Corner_barpos[i];
                else
                {
                    pos1 = Corner_barpos[0] - Corner_barpos[i];
                }

                for (int j = 1; j < Edgebarnumber[i] - 1; j++)
                {
                    Points temp_point = pos2 + pos1 * j / (Edgebarnumber[i] - 1);


                    Edge_barpos[i].Add(temp_point);

                }
            }
        }

        /// <summary>
        /// Places a single-leg hook between bar index0 of edge indexE0 and bar index1 of edge
        /// indexE1; the hook's bend diameter uses the bar size of edge 0, and equal hooks share a
        /// group in Hook_Unique.
        /// </summary>
        public void Create_Hook(int indexE0, int index0, int indexE1, int index1, int tie_bar_ind)
        {
            Points point0 = Edge_barpos[indexE0][index0];
            Points point1 = Edge_barpos[indexE1][index1];

            Hook_Rebar_ hook = new Hook_Rebar_(point0, point1, tie_bar_ind, configuration.rebars[Edge_bar_ind[0]].Diam);
            int index2 = Hook_Unique.IndexOf(hook);

            if (index2 == -1)
            {
                Hook_Unique.Add(hook);
                Hook_Unique_repeated.Add(1);
            }
            else
            {
                Hook_Unique_repeated[index2]++;
            }

            Hook_ind.Add(Data_Static.rebars_Pieces.Add_Hook_Rebar(hook));
            
            // Flips cycle after the last one: after 0, 1, 2, 3 the next is 0 again.
            if (Hook_flip.Count == 0 || Hook_flip.Last() == 3)
            {
                Hook_flip.Add(0);
            }
            else
                Hook_flip.Add(Hook_flip.Last() + 1);


            // The hook is placed at the midpoint of its two bars, with the direction between them
            // as its angle.
            Points temp_point = (point0 + point1) / 2;
            double temp_angle = Geometrycs.Get_Angle(point1 - point0);
            // Folds the angle into [0, π): below 45° or above 135° counts as a leg in direction 3,
            // otherwise direction 2; for example 0 or π goes to direction 3 and π/2 to direction
            // 2.
            if (Math.Abs(temp_angle) % Math.PI < Math.PI / 4 || Math.Abs(temp_angle) % Math.PI > Math.PI * .75)
            {
                Confinements_Bars_Dir3 += 1;
                Tie_area_Dir3 += configuration.rebars[tie_bar_ind].Area;
            }
            else
            {
                Confinements_Bars_Dir2 += 1;
                Tie_area_Dir2 += configuration.rebars[tie_bar_ind].Area;
            }

            Hook_Pos.Add(temp_point);
            Hook_Angle.Add(temp_angle);
            // Adds the new hook's volume directly; Get_tie_Hook_Vol would reach the same total
            // from the groups.
            Hook_volum += hook.Vol;

        }

        /// <summary>
        /// Hook from bar index0 of edge 1 to bar index1 of edge 3; it is counted in direction 2
        /// whatever its angle, while Delete_Hook decides what to subtract from the stored angle.
        /// </summary>
        public void Create_Hook_R3(int index0, int index1, int tie_bar_ind)
        {
            // Swapping puts the smaller index on edge 1, so (2,1) and (1,2) build the same hook.
            if (index1 < index0)
            {
                int temp = index0;
                index0 = index1;
                index1 = temp;
            }
            Points point0 = Edge_barpos[1][index0];
            Points point1 = Edge_barpos[3][index1];

            Hook_Rebar_ hook = new Hook_Rebar_(point0, point1, tie_bar_ind, configuration.rebars[Edge_bar_ind[0]].Diam);
            int index2 = Hook_Unique.IndexOf(hook);

            if (index2 == -1)
            {
                Hook_Unique.Add(hook);
                Hook_Unique_repeated.Add(1);
            }
            else
            {
                Hook_Unique_repeated[index2]++;
            }

            Hook_ind.Add(Data_Static.rebars_Pieces.Add_Hook_Rebar(hook));
            if (Hook_flip.Count == 0 || Hook_flip.Last() == 3)
            {
                Hook_flip.Add(0);
            }
            else
                Hook_flip.Add(Hook_flip.Last() + 1);

            Points temp_point = (point0 + point1) / 2;
            double temp_angle = Geometrycs.Get_Angle(point1 - point0);


            // The direction is fixed here rather than taken from temp_angle.
            Confinements_Bars_Dir2 += 1;
            Tie_area_Dir2 += configuration.rebars[tie_bar_ind].Area;

            Hook_Pos.Add(temp_point);
            Hook_Angle.Add(temp_angle);
            Hook_volum += hook.Vol;

        }
        /// <summary>
        /// Hook from bar index0 of edge 0 to bar index1 of edge 2, always counted in direction 3.
        /// </summary>
        public void Create_Hook_R2(int index0, int index1, int tie_bar_ind)
        {
            if (index1 < index0)
            {
                int temp = index0;
                index0 = index1;
                index1 = temp;
            }
            Points point0 = Edge_barpos[0][index0];
            Points point1 = Edge_barpos[2][index1];

            Hook_Rebar_ hook = new Hook_Rebar_(point0, point1, tie_bar_ind, configuration.rebars[Edge_bar_ind[0]].Diam);
            int index2 = Hook_Unique.IndexOf(hook);

            if (index2 == -1)
            {
                Hook_Unique.Add(hook);
                Hook_Unique_repeated.Add(1);
            }
            else
            {
                Hook_Unique_repeated[index2]++;
            }

            Hook_ind.Add(Data_Static.rebars_Pieces.Add_Hook_Rebar(hook));
            if (Hook_flip.Count == 0 || Hook_flip.Last() == 3)
            {
                Hook_flip.Add(0);
            }
            else
                Hook_flip.Add(Hook_flip.Last() + 1);

            Points temp_point = (point0 + point1) / 2;
            double temp_angle = Geometrycs.Get_Angle(point1 - point0);


            Confinements_Bars_Dir3 += 1;
            Tie_area_Dir3 += configuration.rebars[tie_bar_ind].Area;

            Hook_Pos.Add(temp_point);
            Hook_Angle.Add(temp_angle);
            Hook_volum += hook.Vol;

        }

        /// <summary>
        /// Registers a rectangular tie through four points, using the given tie size and the
        /// diameter of long_rebar_ind; it does not touch leg counts or leg areas, which the callers
        /// add.
        /// </summary>
        public void Create_Tie(Points p1, Points p2, Points p3, Points p4, int tie_bar_ind, int long_rebar_ind)
        {
            Tie_Rebar_rectangular tie = new Tie_Rebar_rectangular(p1, p2, p3, p4, configuration.rebars[long_rebar_ind].Diam, tie_bar_ind);
            // The group lookup is done before registering and used after the flip is known, so a
            // new group records this tie's flip.
            int index = Ties_Unique.IndexOf(tie);
           
            Tie_ind.Add(Data_Static.rebars_Pieces.Add_Tie_Rectangular(tie));
            // Tie_Flip must hold at least the perimeter tie's entry, or Last() throws on the empty
            // list.
            if (Tie_Flip.Last() == 3)
            {
                Tie_Flip.Add(0);
            }
            else
                Tie_Flip.Add(Tie_Flip.Last() + 1);

            // For corners (0,0), (10,0), (10,20), (0,20) the stored centre is (5,10) and the angle
            // is that of the p1→p4 side.
            Tie_Angle.Add(Geometrycs.Get_Angle(p4 - p1));
            Tie_pos.Add((p1 + p2 + p3 + p4) / 4);

            if (index == -1)
            {
                Ties_Unique.Add(tie);
                Ties_Unique_flip.Add(Tie_Flip.Last());
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[index]++;
            }

            // Incremental volume; it matches what Get_tie_Hook_Vol computes from the groups.
            Tie_volum += tie.Vol;
        }

        /// <summary>
        /// Tie around the bars at positions index0 and index1 on edges 3 and 1; for (0,2) its
        /// corners are edge3[0], edge1[0], edge1[2] and edge3[2]. Each such tie adds two legs in
        /// both directions.
        /// </summary>
        public void Create_Tie_R3(int index0, int index1, int tie_bar_ind)
        {
            if (index1 < index0)
            {
                int temp = index0;
                index0 = index1;
                index1 = temp;
            }
            Points p1 = Edge_barpos[3][index0];
            Points p2 = Edge_barpos[1][index0];
            Points p3 = Edge_barpos[1][index1];
            Points p4 = Edge_barpos[3][index1];

            Create_Tie(p1, p2, p3, p4, tie_bar_ind, Edge_bar_ind[0]);

            Confinements_Bars_Dir2 += 2;
            Confinements_Bars_Dir3 += 2;
            Tie_area_Dir3 += 2 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 += 2 * configuration.rebars[tie_bar_ind].Area;

        }

        /// <summary>
        /// Tie around positions index0 and index1 on edges 0 and 2, with corners edge0[i0],
        /// edge0[i1], edge2[i1], edge2[i0]; it adds two legs in both directions.
        /// </summary>
        public void Create_Tie_R2(int index0, int index1, int tie_bar_ind)
        {
            if (index1 < index0)
            {
                int temp = index0;
                index0 = index1;
                index1 = temp;
            }
            Points p1 = Edge_barpos[0][index0];
            Points p2 = Edge_barpos[0][index1];
            Points p3 = Edge_barpos[2][index1];
            Points p4 = Edge_barpos[2][index0];

            Create_Tie(p1, p2, p3, p4, tie_bar_ind, Edge_bar_ind[0]);

            Confinements_Bars_Dir2 += 2;
            Confinements_Bars_Dir3 += 2;
            Tie_area_Dir3 += 2 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 += 2 * configuration.rebars[tie_bar_ind].Area;


        }

        /// <summary>
        /// Removes placed tie ind: its group is found by IndexOf on the registry piece, that
        /// group's volume is subtracted, and the group is dropped once its count reaches zero. The
        /// registry entry stays; only this section's reference goes. Removing tie 0 also removes
        /// the perimeter tie.
        /// </summary>
        public void Delete_Tie(int ind)
        {
            int indTie = Ties_Unique.IndexOf(Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Tie_ind[ind]]);
            Tie_volum -= Ties_Unique[indTie].Vol;
            if(Ties_Unique_repeated[indTie] == 1)
            {
                Ties_Unique.RemoveAt(indTie);
                Ties_Unique_flip.RemoveAt(indTie);
                Ties_Unique_repeated.RemoveAt(indTie);
            }
            else
            {
                Ties_Unique_repeated[indTie]--;
            }

            
            // This reverses the two legs per direction that Create_Tie_R2, Create_Tie_R3 and
            // CreateRombo add, using the removed tie's own bar area.
            Confinements_Bars_Dir2 -= 2;
            Tie_area_Dir3 -= 2 * configuration.rebars[Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Tie_ind[ind]].Rebar_ind].Area;
            Confinements_Bars_Dir3 -= 2;
            Tie_area_Dir2 -= 2 * configuration.rebars[Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Tie_ind[ind]].Rebar_ind].Area;
            
            // The four parallel lists shrink together, so every later tie index moves down by one.
            Tie_ind.RemoveAt(ind);
            Tie_Flip.RemoveAt(ind);
            Tie_Angle.RemoveAt(ind);
            Tie_pos.RemoveAt(ind);

        }

        /// <summary>
        /// Removes placed hook ind the same way as Delete_Tie, taking its single leg off the
        /// direction chosen by the stored angle.
        /// </summary>
        public void Delete_Hook(int ind)
        {

            int indHook = Hook_Unique.IndexOf(Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]]);
            Hook_volum -= Hook_Unique[indHook].Vol;
            if (Hook_Unique_repeated[indHook] == 1)
            {
                Hook_Unique.RemoveAt(indHook);
                Hook_Unique_repeated.RemoveAt(indHook);
            }
            else
            {
                Hook_Unique_repeated[indHook]--;
            }

            // Uses the same 45°/135° rule as Create_Hook, applied to the angle recorded when the
            // hook was placed.
            double temp_angle = Hook_Angle[ind];
            if (Math.Abs(temp_angle) % Math.PI < Math.PI / 4 || Math.Abs(temp_angle) % Math.PI > Math.PI * .75)
            {
                Confinements_Bars_Dir3 -= 1;
                Tie_area_Dir3 -= configuration.rebars[Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]].Rebar_ind].Area;
            }
            else
            {
                Confinements_Bars_Dir2 -= 1;
                Tie_area_Dir2 -= configuration.rebars[Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]].Rebar_ind].Area;
            }
            Hook_ind.RemoveAt(ind);
            Hook_flip.RemoveAt(ind);
            Hook_Pos.RemoveAt(ind);
            Hook_Angle.RemoveAt(ind);


        }
        /// <summary>
        /// Rebuilds both volumes as the sum of group volume × count; two groups of volume 5 (×3)
        /// and 2 (×1) give 17.
        /// </summary>
        public void Get_tie_Hook_Vol()
        {
            Tie_volum = 0;
            Hook_volum = 0;

            for(int i = 0; i < Ties_Unique.Count; i++)
            {
                Tie_volum += Ties_Unique[i].Vol * Ties_Unique_repeated[i];
            }

            for (int i = 0; i < Hook_Unique.Count; i++)
            {
                Hook_volum += Hook_Unique[i].Vol * Hook_Unique_repeated[i];
            }


        }

        /// <summary>
        /// Clears all hooks and every tie but the perimeter one, then picks a layout from the bar
        /// count of edge 0 (local numberR3bars, ties across edges 0 and 2) and edge 3 (local
        /// numberR2bars, ties across edges 3 and 1).
        /// </summary>
        public void Create_automatic_ties(int tie_size)
        {
            Delete_all_Hook();
            // Deleting index 1 repeatedly keeps index 0, the perimeter tie.
            while (Tie_ind.Count > 1)
            {
                Delete_Tie(1);

            }

            double length;
            // Rounding to 5 decimals lets equal side lengths compare equal despite floating-point
            // error; equality picks the diamond tie over two hooks.
            double distance = Math.Round(Points.Distance(Corner_barpos[0], Corner_barpos[3]), 5);
            double distance0 = Math.Round(Points.Distance(Corner_barpos[0], Corner_barpos[1]), 5);
            int numberR3bars = Edgebarnumber[0];
            int numberR2bars = Edgebarnumber[3];
            if (numberR3bars > 2)
            {
                length = Points.Distance(Corner_barpos[0], Corner_barpos[1]);
                // Three bars means a single middle bar on edge 0.
                if (numberR3bars == 3)
                {
                    if (numberR2bars == 3)
                    {
                        // Both edges with one middle bar and equal sides: a diamond tie through
                        // the four middle bars.
                        if (distance0 == distance)
                        {
                            CreateRombo(tie_size);
                        }
                        else
                        {
                            // Unequal sides: two crossing hooks through the middle bars.
                            Create_Hook_R2(0, 0, tie_size);
                            Create_Hook_R3(0, 0, tie_size);
                        }
                    }
                    else
                    {
                        // Only edge 0 has a single middle bar; edge 3 is handled by the block
                        // below.
                        Create_Hook_R2(0, 0, tie_size);
                    }
                }
                else
                {
                    // The spacing is the edge length over the gaps, e.g. 40 with 5 bars gives 10.
                    CarculoEstribosH(numberR3bars, length / (numberR3bars - 1), tie_size);
                }
            }
            if (numberR2bars > 2)
            {
                length = Points.Distance(Corner_barpos[0], Corner_barpos[3]);
                if (numberR2bars == 3)
                {
                    // When both counts are 3 the first block already placed the hooks or the
                    // diamond.
                    if (numberR3bars != 3)
                        Create_Hook_R3(0, 0, tie_size);
                }
                else
                {
                    CarculoEstribosW(numberR2bars, length / (numberR2bars - 1), tie_size);
                }
            }



        }

        /// <summary>
        /// Lays out inner ties between edges 3 and 1 for nbar bars on edge 3, corners included; the
        /// indices passed on address the nbar − 2 interior bars. When twice the spacing is under
        /// Parameters.max_space_between_ties, ties are spread over groups of bars; otherwise
        /// adjacent pairs are tied, with one hook when a bar is left over. nbar = 3 returns without
        /// placing anything.
        /// </summary>
        public void CarculoEstribosW(int nbar, double espacing, int tieSize)//W es en la dirección 2
        {
            int indexbars = 0;
            double barsline, Ntie, Noften;
            if (nbar == 3)
            {
                barsline = 4;
                return;
            }
            else
            {
                if (espacing * 2 < Parameters.max_space_between_ties)
                {
                    // These reduce to Ntie = floor(nbar/4) and Noften = 3 − nbar mod 4, so Noften
                    // is always 0 to 3; for example nbar = 10 gives barsline 6, Ntie 2 and Noften
                    // 1.
                    barsline = Math.Floor((double)nbar / 4) * 2 + 2;
                    Ntie = barsline / 2 - 1;
                    Noften = barsline * 2 - 1 - nbar;
                    // Ntie < 2 covers nbar 4 to 7 with one tie: nbar 4 → (0,1) after the swap, 5 →
                    // (0,2), 6 → (1,2), 7 → (1,3).
                    if (Ntie < 2)
                    {
                        if (Noften == 3)
                        {
                            Create_Tie_R3(indexbars + 1, indexbars, tieSize);
                        }
                        if (Noften == 2)
                        {
                            Create_Tie_R3(indexbars, indexbars + 2, tieSize);
                        }
                        if (Noften == 1)
                        {
                            Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                        }
                        if (Noften == 0)
                        {
                            Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                            return;
                        }
                    }
                    else
                    {
                        // Even Ntie: leading ties step by four bars, a middle group whose pattern
                        // depends on Noften follows, then trailing ties; for nbar = 8 (Ntie 2,
                        // Noften 3) there are no leading or trailing ties and the middle gives
                        // (1,2) and (3,4).
                        if (Ntie % 2 == 0)
                        {
                            for (int i = 1; i < Ntie / 2; i++)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 3)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 2;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                            }
                            if (Noften == 2)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                            
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                            }
                            if (Noften == 1)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 0)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }

                            for (int i = (int)Ntie / 2 + 2; i <= Ntie; i++)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                        }
                        else
                        {
                            
                            #region primera parte
                            // Odd Ntie: for nbar = 12 (Ntie 3, Noften 3) this loop and the
                            // trailing loop place nothing and the middle gives (1,2), (4,5) and
                            // (7,8) across the 10 interior bars.
                            for (int i = 1; i < (Ntie + 1) / 2 - 1; i++)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                            #region Segunda parte
                            if (Noften == 3)
                            {


                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;
                            }
                            if (Noften == 2)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;
                            }
                            if (Noften == 1)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;

                                Create_Tie_R3(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 0)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                            #region Ultimas
                            for (int i = (int)(Ntie + 1) / 2 + 2; i <= Ntie; i++)
                            {
                                Create_Tie_R3(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                        }
                    }
                }
                else
                {
                    // Wide spacing: every interior bar is tied to its neighbour.
                    barsline = nbar;
                    if (nbar % 2 == 0)
                    {
                        // For nbar = 6 this places (0,1) and (2,3) across 4 interior bars.
                        Ntie = barsline / 2 - 1;
                        for (int i = 1; i <= Ntie; i++)
                        {
                            Create_Tie_R3(indexbars, indexbars + 1, tieSize);
                            indexbars += 2;
                        }
                        return;
                    }
                    else
                    {
                        // An odd count leaves one bar over; nbar = 7 gives 3 and nbar = 9 gives 4.
                        Ntie = Math.Ceiling(barsline / 2 - 1);
                        if (Ntie % 2 == 0)
                        {
                            for (int i = 1; i <= Ntie; i++)
                            {
                                // The middle step ties three bars and hooks the centre one, and
                                // counts as two iterations; nbar = 9 gives ties (0,1), (2,4),
                                // (5,6) and a hook on bar 3.
                                if (i == Math.Floor(Ntie / 2))
                                {
                                    Create_Tie_R3(indexbars, indexbars + 2, tieSize);
                                    Create_Hook_R3(indexbars + 1, indexbars + 1, tieSize);
                                    i++;
                                    indexbars++;
                                }
                                else
                                {
                                    Create_Tie_R3(indexbars, indexbars + 1, tieSize);
                                }
                                indexbars += 2;
                            }
                            return;
                        }
                        else
                        {
                            for (int i = 1; i <= Ntie; i++)
                            {

                                Create_Tie_R3(indexbars, indexbars + 1, tieSize);
                                indexbars += 2;
                                // For nbar = 7 this gives ties (0,1) and (3,4) with a hook on bar
                                // 2 between them.
                                if (i == Math.Floor(Ntie / 2))
                                {
                                    Create_Hook_R3(indexbars, indexbars, tieSize);
                                    i++;
                                    indexbars++;
                                }
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Same layout rules and indexing as CarculoEstribosW, applied to the bar count of edge 0
        /// and built with Create_Tie_R2 and Create_Hook_R2, so the ties span edges 0 and 2.
        /// </summary>
        public void CarculoEstribosH(int nbar, double espacing, int tieSize)//H es en la dirección 3
        {
            int indexbars = 0;
            double barsline, Ntie, Noften;
            if (nbar == 3)
            {
                barsline = 4;
                return;
            }
            else
            {
                if (espacing * 2 < Parameters.max_space_between_ties)
                {
                    barsline = Math.Floor((double)nbar / 4) * 2 + 2;
                    Ntie = barsline / 2 - 1;
                    Noften = barsline * 2 - 1 - nbar;
                    if (Ntie < 2)
                    {
                        if (Noften == 3)
                        {
                            Create_Tie_R2(indexbars + 1, indexbars, tieSize);
                        }
                        if (Noften == 2)
                        {
                            Create_Tie_R2(indexbars, indexbars + 2, tieSize);
                        }
                        if (Noften == 1)
                        {
                            Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                        }
                        if (Noften == 0)
                        {
                            Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                            return;
                        }
                    }
                    else
                    {
                        if (Ntie % 2 == 0)
                        {
                            for (int i = 1; i < Ntie / 2; i++)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 3)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 2;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                            }
                            if (Noften == 2)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);

                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                            }
                            if (Noften == 1)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 0)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }

                            for (int i = (int)Ntie / 2 + 2; i <= Ntie; i++)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                        }
                        else
                        {
                            #region primera parte
                            for (int i = 1; i < (Ntie + 1) / 2 - 1; i++)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                            #region Segunda parte
                            if (Noften == 3)
                            {


                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;
                            }
                            if (Noften == 2)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;
                            }
                            if (Noften == 1)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;

                                Create_Tie_R2(indexbars + 1, indexbars + 2, tieSize);
                                indexbars += 3;

                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            if (Noften == 0)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                            #region Ultimas
                            for (int i = (int)(Ntie + 1) / 2 + 2; i <= Ntie; i++)
                            {
                                Create_Tie_R2(indexbars + 1, indexbars + 3, tieSize);
                                indexbars += 4;
                            }
                            #endregion
                        }
                    }
                }
                else
                {
                    barsline = nbar;
                    if (nbar % 2 == 0)
                    {
                        Ntie = barsline / 2 - 1;
                        for (int i = 1; i <= Ntie; i++)
                        {
                            Create_Tie_R2(indexbars, indexbars + 1, tieSize);
                            indexbars += 2;
                        }
                        return;
                    }
                    else
                    {
                        Ntie = Math.Ceiling(barsline / 2 - 1);
                        if (Ntie % 2 == 0)//Si es par
                        {
                            for (int i = 1; i <= Ntie; i++)
                            {
                                if (i == Math.Floor(Ntie / 2))
                                {
                                    Create_Tie_R2(indexbars, indexbars + 2, tieSize);
                                    Create_Hook_R2(indexbars + 1, indexbars + 1, tieSize);
                                    i++;
                                    indexbars++;
                                }
                                else
                                {
                                    Create_Tie_R2(indexbars, indexbars + 1, tieSize);
                                }
                                indexbars += 2;
                            }
                            return;
                        }
                        else
                        {
                            for (int i = 1; i <= Ntie; i++)
                            {

                                Create_Tie_R2(indexbars, indexbars + 1, tieSize);
                                indexbars += 2;
                                if (i == Math.Floor(Ntie / 2))
                                {
                                    Create_Hook_R2(indexbars, indexbars, tieSize);
                                    i++;
                                    indexbars++;
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Changes the bar size of one placed tie and moves it between unique groups; the area
        /// change counts twice per direction, so going from area 0.71 to 1.29 adds 1.16 to each
        /// direction.
        /// </summary>
        public void Change_Tie_rebar(int indexTie, int rebarIndex)
        {
            int indexTieGlobal = Tie_ind[indexTie];
            Tie_Rebar_rectangular tieRebar = Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[indexTieGlobal];
            int indexTieUniqu = Ties_Unique.IndexOf(tieRebar);

            // The group's volume at the old size comes off here and the volume at the new size is
            // added back below.
            Tie_volum -= Ties_Unique[indexTieUniqu].Vol;
            // Each tie gives two legs per direction, as Delete_Tie counts them.
            double areaChange = configuration.rebars[rebarIndex].Area - configuration.rebars[tieRebar.Rebar_ind].Area;
            Tie_area_Dir3 += 2 * areaChange;
            Tie_area_Dir2 += 2 * areaChange;

            // Sole member of its group: the group's object is changed in place.
            if(Ties_Unique_repeated[indexTieUniqu] == 1)
            {
                Ties_Unique[indexTieUniqu].Change_Rebar_ind(rebarIndex);
                Tie_volum += Ties_Unique[indexTieUniqu].Vol;
            }
            else
            {
                Ties_Unique_repeated[indexTieUniqu]--;
                // The group keeps its own copy when this tie is the one standing for it.
                if (ReferenceEquals(Ties_Unique[indexTieUniqu], tieRebar)) Ties_Unique[indexTieUniqu] = (Tie_Rebar_rectangular)tieRebar.Clone();
                tieRebar.Change_Rebar_ind(rebarIndex);
                // After the change the tie may equal another existing group, so it is looked up
                // again and either joins that group or starts a new one.
                indexTieUniqu = Ties_Unique.IndexOf(tieRebar);
                if (indexTieUniqu == -1)
                {
                    Ties_Unique.Add(tieRebar);
                    Ties_Unique_flip.Add(Tie_Flip[indexTie]);
                    Ties_Unique_repeated.Add(1);
                }
                else
                {
                    Ties_Unique_repeated[indexTieUniqu]++;
                }
                
                Tie_volum += tieRebar.Vol;
            }
            



            // The registry entry is updated last so it carries the new size in both branches,
            // including when the group held a different but equal object.
            Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[indexTieGlobal].Change_Rebar_ind(rebarIndex);
        }
        /// <summary>
        /// Changes the bar size of one placed hook; its single leg's area change goes to the
        /// direction picked from the stored angle, and the hook is regrouped the same way as in
        /// Change_Tie_rebar.
        /// </summary>
        public void Change_Hook_rebar(int indexHook, int rebarIndex)
        {

            int indexHookGlobal = Hook_ind[indexHook];
            Hook_Rebar_ hookRebar = Data_Static.rebars_Pieces.hook_Rebar_s[indexHookGlobal];
            int indexHookUniqu = Hook_Unique.IndexOf(hookRebar);

            Hook_volum -= Hook_Unique[indexHookUniqu].Vol;
            double areaChange = configuration.rebars[rebarIndex].Area - configuration.rebars[hookRebar.Rebar_ind].Area;
            double temp_angle = Hook_Angle[indexHook];
            if (Math.Abs(temp_angle) % Math.PI < Math.PI / 4 || Math.Abs(temp_angle) % Math.PI > Math.PI * .75)
            {
                Tie_area_Dir3 += areaChange;
            }
            else
            {
                Tie_area_Dir2 += areaChange;
            }

            if (Hook_Unique_repeated[indexHookUniqu] == 1)
            {
                Hook_Unique[indexHookUniqu].Change_Rebar_ind(rebarIndex);
                Hook_volum += Hook_Unique[indexHookUniqu].Vol;
            }
            else
            {
                Hook_Unique_repeated[indexHookUniqu]--;
                if (ReferenceEquals(Hook_Unique[indexHookUniqu], hookRebar)) Hook_Unique[indexHookUniqu] = (Hook_Rebar_)hookRebar.Clone();
                hookRebar.Change_Rebar_ind(rebarIndex);

                indexHookUniqu = Hook_Unique.IndexOf(hookRebar);
                if (indexHookUniqu == -1)
                {
                    Hook_Unique.Add(hookRebar);
                    Hook_Unique_repeated.Add(1);
                }
                else
                {
                    Hook_Unique_repeated[indexHookUniqu]++;
                }


                Hook_volum += hookRebar.Vol;
            }

            Data_Static.rebars_Pieces.hook_Rebar_s[indexHookGlobal].Change_Rebar_ind(rebarIndex);
        }
        public void Change_Tie_angle(int indexTie, double angle_A, double angle_B)
        {
        }
        /// <summary>
        /// Changes the bend angles of one placed hook and regroups it as Change_Hook_rebar does;
        /// Hook_Angle, which holds the placement direction, and the leg areas are left unchanged.
        /// </summary>
        public void Change_Hook_angle(int indexHook, double angle_A, double angle_B)
        {
            int indexHookGlobal = Hook_ind[indexHook];
            Hook_Rebar_ hookRebar = Data_Static.rebars_Pieces.hook_Rebar_s[indexHookGlobal];
            int indexHookUniqu = Hook_Unique.IndexOf(hookRebar);

            Hook_volum -= Hook_Unique[indexHookUniqu].Vol;

            if (Hook_Unique_repeated[indexHookUniqu] == 1)
            {
                Hook_Unique[indexHookUniqu].Change_Angles(angle_A, angle_B);
                
                Hook_volum += Hook_Unique[indexHookUniqu].Vol;
            }
            else
            {
                Hook_Unique_repeated[indexHookUniqu]--;
                if (ReferenceEquals(Hook_Unique[indexHookUniqu], hookRebar)) Hook_Unique[indexHookUniqu] = (Hook_Rebar_)hookRebar.Clone();
                hookRebar.Change_Angles(angle_A, angle_B);
                indexHookUniqu = Hook_Unique.IndexOf(hookRebar);

                if (indexHookUniqu == -1)
                {
                    Hook_Unique.Add(hookRebar);
                    Hook_Unique_repeated.Add(1);
                }
                else
                {
                    Hook_Unique_repeated[indexHookUniqu]++;
                }

                Hook_volum += hookRebar.Vol;
            }

            Data_Static.rebars_Pieces.hook_Rebar_s[indexHookGlobal].Change_Angles(angle_A, angle_B);
        }
        /// <summary>
        /// Largest corner bar diameter, or 0 when there are no corners.
        /// </summary>
        public double Get_corner_Maxdiam()
        {
            double diam = 0;
            foreach (int rebar_ind in Corner_bar_ind)
            {
                diam = Math.Max(diam, configuration.rebars[rebar_ind].Diam);
            }
            return diam;
        }
        /// <summary>
        /// Largest edge bar diameter, or 0 when there are no edges.
        /// </summary>
        public double Get_Edge_Maxdiam()
        {
            double diam = 0;
            foreach (int rebar_ind in Edge_bar_ind)
            {
                diam = Math.Max(diam, configuration.rebars[rebar_ind].Diam);
            }
            return diam;

        }
        
        /// <summary>
        /// Ties the first interior bar of each edge, which on three-bar edges is the middle bar,
        /// into one diamond-shaped tie counted as two legs in each direction.
        /// </summary>
        public void CreateRombo(int tie_bar_ind)
        {
            Points p1 = Edge_barpos[0][0];
            Points p2 = Edge_barpos[1][0];
            Points p3 = Edge_barpos[2][0];
            Points p4 = Edge_barpos[3][0];
            Create_Tie(p1, p2, p3, p4, tie_bar_ind, Edge_bar_ind[0]);

            Confinements_Bars_Dir2 += 2;
            Confinements_Bars_Dir3 += 2;
            Tie_area_Dir3 += 2 * configuration.rebars[tie_bar_ind].Area;
            Tie_area_Dir2 += 2 * configuration.rebars[tie_bar_ind].Area;

        }

        /// <summary>
        /// Each Delete_Hook call reverses that hook's leg and volume, and index 0 is removed until
        /// the list is empty.
        /// </summary>
        public void Delete_all_Hook()
        {
            while (Hook_ind.Count > 0)
                Delete_Hook(0);
        }
        /// <summary>
        /// Also removes the perimeter tie, leaving Tie_Flip empty, so Create_Tie cannot run until a
        /// tie entry exists again.
        /// </summary>
        public void Delete_all_Ties()
        {
            while (Tie_ind.Count > 0)
                Delete_Tie(0);
        }

        /// <summary>
        /// == on List&lt;T&gt; compares references, so two instances match only when they share the
        /// same list objects, as an object and its Clone do; the area and volume fields are not
        /// compared.
        /// </summary>
        public bool Equals(Rect_Rebar rect)
        {
            return Edgebarnumber == rect.Edgebarnumber && Edge_barpos == rect.Edge_barpos && Edge_bar_ind == rect.Edge_bar_ind &&
                Corner_barpos == rect.Corner_barpos && Corner_bar_ind == rect.Corner_bar_ind && Tie_Flip == rect.Tie_Flip && 
                Tie_Angle == rect.Tie_Angle && Tie_ind == rect.Tie_ind && Tie_pos == rect.Tie_pos && Hook_ind == rect.Hook_ind 
                && Hook_Pos == rect.Hook_Pos && Hook_flip == rect.Hook_flip && Hook_Angle == rect.Hook_Angle;
        }

        /// <summary>
        /// MemberwiseClone is shallow: the copy shares every list with this instance, so changing a
        /// list through either one is seen by both, while the numeric totals are copied.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
}
