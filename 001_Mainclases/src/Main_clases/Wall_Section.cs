/*
 * Builds the plan outline and the longitudinal reinforcement cages of a wall made of straight
 * segments. The constructor walks the segments of a Wall_ZENLELIX into one ordered centerline path
 * that goes along each segment it reaches twice, once in each direction. It then shifts that path
 * so the wall's center is the origin and hands it to shaping_w. shaping_w offsets the path by half
 * the thicknesses to get the outline corners and groups the steps into runs. It calls
 * Create_rectrebar for end zones and webs and Create_polyrebar for junction outlines, and both add
 * to Area and to the cage lists. Set_MinMax_Quantity and Set_Quantity turn those totals into
 * bounds and a ratio, so they give meaningful values only after shaping_w has filled Area and the
 * cages.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using static Main_clases.Detailing;
using Main_clases;

namespace Main_clases
{
    /// <summary>
    /// A wall section holds its centerline walk, its outline, its plan area, its rectangular and
    /// polygonal cages with their plan positions, and its reinforcement ratios. Rect_Rebars_pos and
    /// Poly_Rebars_pos are appended in step with Rect_Rebars and Poly_Rebars, so the same index
    /// pairs a cage with its position; any code that adds or removes a cage must keep both lists in
    /// line.
    /// </summary>
    [Serializable]
    public class Wall_Section : IEquatable<Wall_Section>, ICloneable
    {
        // Nombre interno de la seccion (empieza comunmente con 'S')
        public string Name;

        /// <summary>
        /// Plan area of the section, summed piece by piece by Create_rectrebar and
        /// Create_polyrebar. shaping_w resets it to zero before building, and Set_Quantity,
        /// Set_MinMax_Quantity and WarningQuantity all scale or divide by it.
        /// </summary>
        public double Area = 0;
        // Geometria de la seccion
        public List<Points> Contorno = new List<Points>();
        /// <summary>
        /// Ordered walk of segment end points relative to the wall center, as set by the
        /// constructor. Points repeat: at a free end the walk comes straight back to the previous
        /// point, and each segment appears once in each direction.
        /// </summary>
        public List<Points> Center_line = new List<Points>();
        /// <summary>
        /// Cages for junction outlines that are not a right-angled four-sided shape.
        /// </summary>
        public List<Poly_Rebar> Poly_Rebars = new List<Poly_Rebar>();
        /// <summary>
        /// Cages for free-end zones, for the webs between the two ends of each run, and for
        /// right-angled four-sided junctions.
        /// </summary>
        public List<Rect_Rebar> Rect_Rebars = new List<Rect_Rebar>();
        /// <summary>
        /// Average of the four corners of each entry in Rect_Rebars, at the same index.
        /// </summary>
        public List<Points> Rect_Rebars_pos = new List<Points>();
        /// <summary>
        /// Vertex average of each entry in Poly_Rebars, at the same index; this is not the area
        /// centroid for an irregular polygon.
        /// </summary>
        public List<Points> Poly_Rebars_pos = new List<Points>();
        // Cuantia de refuerzo longitudinal en la seccion
        public double Min_Quantity = 0;
        /// <summary>
        /// Minimum and maximum longitudinal steel area, each equal to Area times the configured
        /// ratio, as filled by Set_MinMax_Quantity.
        /// </summary>
        public double Max_Quantity = 0;
        /// <summary>
        /// Total longitudinal steel area divided by Area, as left by Set_Quantity; a ratio, not an
        /// area.
        /// </summary>
        public double Quantity = 0;
        private int decimales = 4;

        //==============================================================================
        public Wall_Section() { }
        /// <summary>
        /// Orders the wall's segments into a continuous walk and builds the section from it. cover,
        /// ind_bar_corner, ind_bar_edge and bar_spacing pass through unchanged to the cage
        /// builders. The walk, its thicknesses and its names grow together in three local lists,
        /// one thickness and one name for each step of the walk.
        /// </summary>
        public Wall_Section(Wall_ZENLELIX wall, double cover, int ind_bar_corner, int ind_bar_edge, double bar_spacing)
        {
            // Points of the walk in order; points k and k+1 bound the step whose thickness and
            // name sit at index k of ThicknessOrden and NombresOrdenados, since the list starts
            // with two points and one thickness and each step adds one of each.
            List<Points> P1odlist = new List<Points>();
            List<string> NombresOrdenados = new List<string>();
            List<double> ThicknessOrden = new List<double>();
            // p1lista and p2lista keep the original end points of each segment the first time it
            // is walked, and trayectolist at the same index turns true when that segment is walked
            // a second time. The walk stops once every flag is true.
            List<Points> p1lista = new List<Points>();
            List<Points> p2lista = new List<Points>();
            List<bool> trayectolist = new List<bool>();
            List<Points> CenterP = new List<Points>();
            // For the segment under test, buscando ends true when no other segment touches its P1,
            // and buscando2 when none touches its P2.
            bool buscando = true;
            bool buscando2 = true;
            int i = -1;

            // se busca el primer muro en el prolongamiento de otro muro

            for (int ig = 0; ig < wall.P1.Count; ig++)
            {
                // Each segment is tested afresh, so the flags describe only the segment that stops
                // the search.
                buscando = true;
                buscando2 = true;
                for (int ig2 = 0; ig2 < wall.P1.Count; ig2++)
                {
                    if (ig2 != ig)
                    {
                        // Another segment sharing this segment's P1, at either of its own ends,
                        // means P1 is not a free end; the next test does the same for P2.
                        if (wall.P1[ig2].Equals(wall.P1[ig]) || wall.P2[ig2].Equals(wall.P1[ig]))
                        {
                            buscando = false;
                        }
                        if (wall.P1[ig2].Equals(wall.P2[ig]) || wall.P2[ig2].Equals(wall.P2[ig]))
                        {
                            buscando2 = false;
                        }
                    }
                }
                // The search stops at the first segment with either end free, so an open wall is
                // walked from one of its tips. If no segment has a free end, both flags are false
                // from the last test and the closed-loop branch below is taken.
                if (buscando || buscando2)
                {
                    i = ig;
                    break;
                }
            }
            // varia marks a closed loop, where no tip exists; it triggers the one-time reversal at
            // the end of the walk loop.
            bool varia = false;
            // Se agregan los valores al contorno de la seccion

            if (buscando)
            {
                // P1 is free: the walk starts there and heads to P2.
                P1odlist.Add(wall.P1[i]);
                P1odlist.Add(wall.P2[i]);
            }
            else if (buscando2)
            {
                // P2 is free: the walk starts there and heads to P1, so it still begins at a tip.
                P1odlist.Add(wall.P2[i]);
                P1odlist.Add(wall.P1[i]);
            }
            else
            {
                // No free end: the walk starts on segment 0 from P1.
                varia = true;
                i = 0;
                P1odlist.Add(wall.P1[i]);
                P1odlist.Add(wall.P2[i]);
            }
            // The starting segment is recorded as walked once, with its thickness and name for the
            // first step.
            trayectolist.Add(false);
            ThicknessOrden.Add(wall.Thickness[i]);
            NombresOrdenados.Add(wall.Uniques[i]);
            p1lista.Add(wall.P1[i]);
            p2lista.Add(wall.P2[i]);

            // Mientras que existan los demas muros
            bool prosi = true;
            // Each pass adds one step to the walk: a turn onto a touching segment, or a step back
            // along the current one at a dead end.
            while (prosi)
            {
                // angM starts at 10, above any wrapped angle (which stays below 2π, about 6.28),
                // so the first touching segment always becomes a candidate.
                double angM = 10;
                int ind = -1;
                int ind2 = -1;
                // Se busca la continuacion del muro
                for (int ip = 0; ip < wall.P1.Count; ip++)
                {
                    if (ip != i)
                    {
                        // ind records a best segment joined at its P1, whose far end is its P2;
                        // ind2 records one joined at its P2, whose far end is its P1. Setting one
                        // clears the other, so only the single best candidate survives the scan.
                        if (wall.P1[ip].Equals(P1odlist[P1odlist.Count - 1]))
                        {
                            // The angle runs from the direction back to the previous point to the
                            // direction toward the candidate's far end and is wrapped into 0 to
                            // 2π; the smallest wins, so the walk keeps the same rotational sense
                            // at every node. Example: back at π and candidate at π/2 gives -π/2,
                            // which wraps to 3π/2.
                            double ang = Geometrycs.Get_Angle((wall.P2[ip] - P1odlist[P1odlist.Count - 1])) -
                                         Geometrycs.Get_Angle(
                                             (P1odlist[P1odlist.Count - 2] - P1odlist[P1odlist.Count - 1]));
                            if (ang < 0)
                            {
                                ang += Math.PI * 2;
                            }
                            if (ang < angM)
                            {
                                angM = ang;
                                ind2 = -1;
                                ind = ip;
                            }
                        }
                        else if (wall.P2[ip].Equals(P1odlist[P1odlist.Count - 1]))
                        {
                            // Same measure for a segment that touches the current point at its P2.
                            double ang = Geometrycs.Get_Angle((wall.P1[ip] - P1odlist[P1odlist.Count - 1])) -
                                         Geometrycs.Get_Angle(
                                             (P1odlist[P1odlist.Count - 2] - P1odlist[P1odlist.Count - 1]));
                            if (ang < 0)
                            {
                                ang += Math.PI * 2;
                            }
                            if (ang < angM)
                            {
                                angM = ang;
                                ind2 = ip;
                                ind = -1;
                            }
                        }
                    }
                }
                // Joined at its P1: the walk moves to that segment's P2 and takes its thickness
                // and name.
                if (ind != -1)
                {
                    i = ind;
                    P1odlist.Add(wall.P2[i]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    NombresOrdenados.Add(wall.Uniques[i]);
                    // The segment is searched among those already walked by both end points; a
                    // match means this is its second pass, so its flag turns true, and otherwise
                    // it is recorded as walked once.
                    bool encontradoten = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encontradoten = true;
                            trayectolist[ila] = encontradoten;
                            break;
                        }
                    }
                    if (!encontradoten)
                    {
                        trayectolist.Add(encontradoten);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }
                else if (ind2 != -1)
                {
                    // Joined at its P2: the walk moves to that segment's P1.
                    i = ind2;
                    P1odlist.Add(wall.P1[i]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    NombresOrdenados.Add(wall.Uniques[i]);
                    bool encontradocon = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encontradocon = true;
                            trayectolist[ila] = encontradocon;
                            break;
                        }
                    }
                    if (!encontradocon)
                    {
                        trayectolist.Add(encontradocon);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }
                else
                {
                    // Dead end: no other segment touches the current point, so the walk steps back
                    // to the previous point along the same segment. i stays unchanged, and that
                    // segment's second pass is recorded.
                    P1odlist.Add(P1odlist[P1odlist.Count - 2]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    NombresOrdenados.Add(wall.Uniques[i]);
                    bool encontradocon = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encontradocon = true;
                            trayectolist[ila] = encontradocon;
                            break;
                        }
                    }
                    if (!encontradocon)
                    {
                        trayectolist.Add(encontradocon);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }

                // The walk goes on while any segment has been walked only once.
                prosi = false;
                foreach (bool b in trayectolist)
                {
                    if (!b)
                    {
                        prosi = true;
                        break;
                    }
                    // This block can only run on the first flag: a false first flag breaks out
                    // above. In a closed loop the first flag turns true once the walk has gone
                    // around and re-entered the starting segment.
                    if (varia)
                    {
                        varia = false;
                        // Closed-loop reversal: the repeated point is dropped, the loop's points
                        // are appended again in reverse, and the flags are all set true. Example:
                        // square A-B-C-D walked as A,B,C,D,A,B loses its last B, and D,C,B,A are
                        // then appended from indexes 3 down to 0, giving A,B,C,D,A,D,C,B,A.
                        int indi = trayectolist.IndexOf(true);
                        trayectolist[indi] = false;
                        P1odlist.RemoveAt(P1odlist.Count - 1);
                        int ire = 0;
                        int last = P1odlist.Count;

                        for (; ire < trayectolist.Count - indi; ire++)
                        {
                            P1odlist.Add(P1odlist[last - 2 - ire]);
                            ThicknessOrden.Add(ThicknessOrden[last - 2 - ire]);
                            NombresOrdenados.Add(NombresOrdenados[last - 2 - ire]);
                            trayectolist[trayectolist.Count - 1 - ire] = true;
                        }

                        // Leaving the foreach with prosi still false ends the walk.
                        break;
                    }
                }
            }

            // Points are shifted so the center returned by Get_center becomes the origin; the
            // outline and the cage positions are then in this local frame.
            Points center = wall.Get_center();
            for (int ic = 0; ic < P1odlist.Count; ic++)
            {
                P1odlist[ic] -= center;
            }
            // Center_line is the same list object that is passed to shaping_w, which reads the
            // points but does not change them.
            Center_line = P1odlist;
            // Area is rebuilt inside shaping_w, so the ratio calls below must come after it.
            Contorno = shaping_w(P1odlist, ThicknessOrden, NombresOrdenados, cover, ind_bar_corner, ind_bar_edge,
                bar_spacing, center);
            // Clacular la cuantia teorica
            Set_MinMax_Quantity();
            Set_Quantity();
            //===========================
        }
        //==============================================================================

        public List<Points> shaping_w(List<Points> points, List<double> thicks, List<string> names, double cover,
                                      int ind_bar_corner, int ind_bar_edge, double bar_spacing, Points center)
        {
            // Builds the outline and all cages from the walk. Consecutive steps with the same name
            // form runs, each with corners p1 to p4: p1 and p2 across the start, p3 and p4 across
            // the end, with p1 and p4 on one face and p2 and p3 on the other. Free ends get a
            // rectangular end zone, the part of each run between its ends gets a web cage, and the
            // points gathered at each junction become a junction cage. names is changed in place
            // when a step is folded into an earlier run.
            Area = 0;
            List<List<Points>> LHorizontalExternal = new List<List<Points>>();
            // Number of decimals used when comparing junction points and direction angles.
            int round_SD_internal = 2;


            List<Points> contorno = new List<Points>();
            // Shortest end-zone length; a wall thinner than this still gets an end zone this long.
            double thickmininpol = 0.2;

            // Per-run corners, which stay null until the walk reaches that corner. Index k of
            // every per-run list below belongs to the run named GNames[k].
            List<Points> p1 = new List<Points>();
            List<Points> p2 = new List<Points>();
            List<Points> p3 = new List<Points>();
            List<Points> p4 = new List<Points>();

            // Centerline start and end of each run; their midpoint is later used to tell which
            // corner at each end is nearer the middle of the run.
            List<Points> ptramoinicio = new List<Points>();
            List<Points> ptramofinal = new List<Points>();
            List<double> espesores = new List<double>();

            // traitor marks a run whose start is a free end, and trailast one whose end is a free
            // end; these ends get tied rectangular end zones.
            List<bool> traitor = new List<bool>();
            List<bool> trailast = new List<bool>();
            List<String> GNames = new List<string>();
            int index = -1;
            // One list of collected outline points per junction, indexed like intersecpillarList,
            // which holds the junction's centerline point.
            List<List<Points>> intersecpillList = new List<List<Points>>();

            // When the walk ends by coming back along its first step, run 0 is opened at points[0]
            // with p1 and p2 set half the thickness to either side of that point.
            if (points.Last().Equals(points[0]) && points[points.Count - 2].Equals(points[1]))
            {
                index = 0;
                GNames.Add(names[0]);
                p1.Add(null);
                p2.Add(null);
                p3.Add(null);
                p4.Add(null);
                ptramoinicio.Add(points[0]);
                ptramofinal.Add(points[1]);
                espesores.Add(thicks[0]);
                traitor.Add(true);
                trailast.Add(false);


                // Offsetting (0, +t/2) and (0, -t/2), turned by the direction from points[0] to
                // points[1], gives the two corners across the start. contorno skips points already
                // present, so a repeated corner appears only once.
                Points parr = Geometrycs.Rotar_vector(new Points(0, thicks[0] / 2, true), Geometrycs.GetAngle(points[0], points[1])) + points[0];

                p1[index] = parr;
                if (!contorno.Contains(parr))
                {
                    contorno.Add(parr);
                }

                parr = Geometrycs.Rotar_vector(new Points(0, -thicks[0] / 2, true), Geometrycs.GetAngle(points[0], points[1])) + points[0];

                p2[index] = parr;
                if (!contorno.Contains(parr))
                {
                    contorno.Add(parr);
                }


            }

            // Visits every interior point of the walk; each is either a reversal at a free end or
            // a turn or junction between two steps.
            for (int i = 1; i < points.Count - 1; i++)
            {
                // A reversal, where the walk returns to the previous point, with unchanged
                // thickness marks a free end, and the current run is closed there with p3 and p4.
                if (points[i - 1].Equals(points[i + 1]) && thicks[i - 1] == thicks[i])
                {
                    if (!GNames.Contains(names[i]))
                    {
                        // A new name at a reversal extends the last run when that run's end
                        // corners are still open; otherwise a new run is opened from the previous
                        // point.
                        if (p3.Last() == null && p4.Last() == null)
                        {
                            index = GNames.Count - 1;
                            ptramofinal[index] = points[i];
                            trailast[index] = true;
                        }
                        else
                        {
                            index = GNames.Count;
                            GNames.Add(names[i]);
                            p1.Add(null);
                            p2.Add(null);
                            p3.Add(null);
                            p4.Add(null);
                            ptramoinicio.Add(points[i - 1]);
                            ptramofinal.Add(points[i]);
                            espesores.Add(thicks[i - 1]);
                            traitor.Add(false);
                            trailast.Add(true);

                        }
                    }
                    else
                    {
                        // The name already has a run, so only its end is marked free.
                        index = GNames.IndexOf(names[i]);
                        trailast[index] = true;
                    }
                    // p3 and p4 lie half the thickness to either side of the tip, using the same
                    // offsets as the start corners, which puts p4 on p1's face.
                    Points parr = Geometrycs.Rotar_vector(new Points(0, -thicks[i - 1] / 2, true), Geometrycs.GetAngle(points[i - 1], points[i])) + points[i];

                    p3[index] = parr;
                    if (!contorno.Contains(parr))
                    {
                        contorno.Add(parr);
                    }

                    parr = Geometrycs.Rotar_vector(new Points(0, thicks[i - 1] / 2, true), Geometrycs.GetAngle(points[i - 1], points[i])) + points[i];

                    p4[index] = parr;
                    if (!contorno.Contains(parr))
                    {
                        contorno.Add(parr);
                    }
                }
                else
                {
                    // Get_p_wall returns the point where the offset lines cross, two step points
                    // where parallel steps change thickness, or nothing where the walk goes
                    // straight on with the same thickness. In that last case no corner is set and
                    // the run simply continues.
                    List<Points> ps = Get_p_wall(points[i - 1], points[i], points[i + 1], thicks[i - 1], thicks[i]);
                    if (ps.Count == 1)
                    {
                        // The incoming step's name has no run yet. When a run already exists, the
                        // step is folded into the last run: every occurrence of its name is
                        // renamed to that run's name, the run's end moves here, and the corner
                        // becomes its p3.
                        if (!GNames.Contains(names[i - 1]))
                        {
                            if (ptramofinal.Last() != null)
                            {
                                string nombre = "" + names[i - 1];
                                for (int ie = 0; ie < names.Count; ie++)
                                {
                                    if (names[ie] == nombre)
                                    {
                                        names[ie] = GNames.Last();
                                    }
                                }
                                ptramofinal[GNames.Count - 1] = points[i];
                                trailast[GNames.Count - 1] = false;
                                p3[GNames.Count - 1] = ps[0];
                            }
                            else
                            {
                                // Opens a run for the incoming step, with this corner as its p3.
                                index = GNames.Count;
                                GNames.Add(names[i - 1]);
                                ptramoinicio.Add(points[i - 1]);
                                ptramofinal.Add(points[i]);
                                espesores.Add(thicks[i - 1]);
                                traitor.Add(false);
                                trailast.Add(false);
                                p1.Add(null);
                                p2.Add(null);
                                p3.Add(ps[0]);
                                p4.Add(null);
                            }
                        }
                        else
                        {
                            // Known run: the first corner found at its end is p3. A later one
                            // comes from the return pass reaching the run's start, and it lands at
                            // p1 on the other face.
                            index = GNames.IndexOf(names[i - 1]);
                            if (p3[index] == null)
                            {
                                p3[index] = ps[0];
                            }
                            else
                            {
                                p1[index] = ps[0];
                            }
                        }
                        // The outgoing step opens a run with this corner as p2. If its run already
                        // exists, the corner fills p4 first, because the return pass leaves from
                        // the run's end, and otherwise fills p2.
                        if (!GNames.Contains(names[i]))
                        {

                            index = GNames.Count;
                            GNames.Add(names[i]);
                            ptramoinicio.Add(points[i]);
                            ptramofinal.Add(points[i + 1]);
                            espesores.Add(thicks[i]);
                            traitor.Add(false);
                            trailast.Add(false);
                            p1.Add(null);
                            p2.Add(ps[0]);
                            p3.Add(null);
                            p4.Add(null);

                        }
                        else
                        {
                            index = GNames.IndexOf(names[i]);
                            if (p4[index] == null)
                            {
                                p4[index] = ps[0];
                            }
                            else
                            {
                                p2[index] = ps[0];
                            }
                        }
                        // Each corner enters the outline once, in walk order.
                        if (!contorno.Contains(ps[0]))
                        {
                            contorno.Add(ps[0]);
                        }
                    }
                    else if (ps.Count == 2)
                    {
                        if (!GNames.Contains(names[i - 1]))
                        {
                            if (ptramofinal.Last() != null)
                            {
                                string nombre = "" + names[i - 1];
                                for (int ie = 0; ie < names.Count; ie++)
                                {
                                    if (names[ie] == nombre)
                                    {
                                        names[ie] = GNames.Last();
                                    }
                                }
                                ptramofinal[GNames.Count - 1] = points[i];
                                trailast[GNames.Count - 1] = false;
                                p3[GNames.Count - 1] = ps[0];
                            }
                            else
                            {
                                index = GNames.Count;
                                GNames.Add(names[i - 1]);
                                ptramoinicio.Add(points[i - 1]);
                                ptramofinal.Add(points[i]);
                                espesores.Add(thicks[i - 1]);
                                traitor.Add(false);
                                trailast.Add(false);
                                p1.Add(null);
                                p2.Add(null);
                                p3.Add(ps[0]);
                                p4.Add(null);
                            }
                        }
                        else
                        {
                            index = GNames.IndexOf(names[i - 1]);
                            if (p3[index] == null)
                            {
                                p3[index] = ps[0];
                            }
                            else
                            {
                                p1[index] = ps[0];
                            }
                        }
                        if (!GNames.Contains(names[i]))
                        {

                            index = GNames.Count;
                            GNames.Add(names[i]);
                            ptramoinicio.Add(points[i]);
                            ptramofinal.Add(points[i + 1]);
                            espesores.Add(thicks[i]);
                            traitor.Add(false);
                            trailast.Add(false);
                            p1.Add(null);
                            p2.Add(ps[1]);
                            p3.Add(null);
                            p4.Add(null);

                        }
                        else
                        {
                            index = GNames.IndexOf(names[i]);
                            if (p2[index] == null)
                            {
                                p2[index] = ps[1];
                            }
                            else
                            {
                                p4[index] = ps[1];
                            }
                        }
                        if (!contorno.Contains(ps[0]))
                        {
                            contorno.Add(ps[0]);
                        }
                        if (!contorno.Contains(ps[1]))
                        {
                            contorno.Add(ps[1]);
                        }
                    }
                }
            }

            // The outline is closed by repeating its first point.
            contorno.Add(contorno[0]);
            List<Points> intersecpillarList = new List<Points>();
            // Builds the cages run by run; GNames.Count is reread on each pass because a merge
            // below removes an entry.
            for (int i = 0; i < GNames.Count; i++)
            {
                // Midpoint of the run's centerline, used to decide which corner at each end is
                // nearer the middle.
                Points centerdep = (ptramoinicio[i] + ptramofinal[i]) / 2;

                // A run left without end corners takes over the next run's end, and the next run
                // is removed from every list. A run still missing a start corner gets it by
                // completing the parallelogram. Example: p2 (0,-0.1), p3 (2,-0.1), p4 (2,0.1) give
                // p1 = p4 + p2 - p3 = (0,0.1).
                if (p1[i] == null || p2[i] == null || p3[i] == null || p4[i] == null)
                {
                    if (p3[i] == null && p4[i] == null)
                    {
                        p3[i] = p3[i + 1];
                        p4[i] = p4[i + 1];
                        trailast[i] = trailast[i + 1];
                        ptramofinal[i] = ptramofinal[i + 1];
                        GNames.RemoveAt(i + 1);
                        p1.RemoveAt(i + 1);
                        p2.RemoveAt(i + 1);
                        p3.RemoveAt(i + 1);
                        p4.RemoveAt(i + 1);
                        ptramoinicio.RemoveAt(i + 1);
                        ptramofinal.RemoveAt(i + 1);
                        espesores.RemoveAt(i + 1);
                        traitor.RemoveAt(i + 1);
                        trailast.RemoveAt(i + 1);
                    }

                    if (p1[i] == null || p2[i] == null)
                    {
                        if (p1[i] == null)
                        {
                            p1[i] = p4[i] + p2[i] - p3[i];
                        }
                        else
                        {
                            p2[i] = p3[i] + p1[i] - p4[i];
                        }
                    }
                }

                // Distances of the two start corners from the run's middle, rounded to 5 decimals
                // so that equal distances compare equal; the nearer corner decides where the start
                // cut is taken.
                double d1 = Math.Round(Points.Distance(p1[i], centerdep), 5);
                double d2 = Math.Round(Points.Distance(p2[i], centerdep), 5);

                List<Points> llist1 = new List<Points>();
                // Free start: an end zone reaching max(thickmininpol, thickness) along each face,
                // for example 0.2 for a 0.15 wall and 0.3 for a 0.3 wall. Its inner edge in llist1
                // also becomes the start of the web.
                if (traitor[i])
                {
                    double espesor = Math.Max(thickmininpol, espesores[i]);


                    llist1.Add(p1[i] + Geometrycs.Rotar_vector(new Points(espesor, 0, true), Geometrycs.GetAngle(p1[i], p4[i])));
                    llist1.Add(p2[i] + Geometrycs.Rotar_vector(new Points(espesor, 0, true), Geometrycs.GetAngle(p2[i], p3[i])));

                    Create_rectrebar(p1[i], p2[i], llist1[1], llist1[0], cover, ind_bar_corner, ind_bar_edge, bar_spacing, true);
                }
                else
                {
                    // Junction start: the junction is found by its centerline point or registered
                    // with an empty point list.
                    int internalideint = intersecpillarList.IndexOf(ptramoinicio[i]);
                    if (internalideint == -1)
                    {
                        internalideint = intersecpillarList.Count;
                        intersecpillarList.Add(ptramoinicio[i]);
                        intersecpillList.Add(new List<Points>());
                    }
                    // p1 is nearer: the cut runs straight across the wall from p1 for the full
                    // thickness, and the junction collects p2, the far end of the cut, the cut's
                    // start and p1.
                    if (d1 < d2)
                    {
                        llist1.Add((p1[i]));
                        llist1.Add(p1[i] + Geometrycs.Rotar_vector(new Points(0, -espesores[i], true), Geometrycs.GetAngle(p1[i], p4[i])));

                        // A point is added only if no point within the rounding is already there.
                        // After an add, if the last three points run in the same rounded
                        // direction, the middle one is dropped so that straight edges keep only
                        // their ends. Example: (0,0), (1,0), (2,0) leaves (0,0), (2,0).
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p2[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p2[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist1[1], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist1[1]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }

                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist1[0], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist1[0]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p1[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p1[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }


                    }
                    else
                    {
                        // p2 is nearer: the cut starts at p2 and runs a full thickness across the
                        // wall, and the junction collects the same kinds of points as in the other
                        // branch.
                        llist1.Add(p2[i] + Geometrycs.Rotar_vector(new Points(0, espesores[i], true), Geometrycs.GetAngle(p2[i], p3[i])));
                        llist1.Add((p2[i]));
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p2[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p2[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist1[1], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist1[1]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }

                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist1[0], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist1[0]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p1[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p1[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }


                    }
                }


                // Same test at the end of the run, using p4 and p3.
                d1 = Math.Round(Points.Distance(p4[i], centerdep), 5);
                d2 = Math.Round(Points.Distance(p3[i], centerdep), 5);
                // llist2 is the same list object as llist1, so the end points land at indexes 2
                // and 3 after the two start points; the web call below depends on this.
                List<Points> llist2 = llist1;
                // Free end: an end zone reaching back max(thickmininpol, thickness) from p3 and p4
                // along the faces.
                if (trailast[i])
                {
                    double espesor = Math.Max(thickmininpol, espesores[i]);
                    llist2.Add(p3[i] + Geometrycs.Rotar_vector(new Points(-espesor, 0, true), Geometrycs.GetAngle(p2[i], p3[i])));
                    llist2.Add(p4[i] + Geometrycs.Rotar_vector(new Points(-espesor, 0, true), Geometrycs.GetAngle(p1[i], p4[i])));
                    Create_rectrebar(llist2[3], llist2[2], p3[i], p4[i], cover, ind_bar_corner, ind_bar_edge, bar_spacing, true);
                }
                else
                {
                    // Junction end, handled like the start: the cut is taken from whichever of p4
                    // and p3 is nearer the run's middle.
                    int internalideint = intersecpillarList.IndexOf(ptramofinal[i]);
                    if (internalideint == -1)
                    {
                        internalideint = intersecpillarList.Count;
                        intersecpillarList.Add(ptramofinal[i]);
                        intersecpillList.Add(new List<Points>());
                    }
                    if (d1 < d2)
                    {
                        llist2.Add(p4[i] + Geometrycs.Rotar_vector(new Points(0, -espesores[i], true), Geometrycs.GetAngle(p1[i], p4[i])));
                        llist2.Add((p4[i]));
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p4[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p4[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist2[3], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist2[3]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist2[2], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist2[2]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p3[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p3[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }


                    }
                    else
                    {
                        llist2.Add(p3[i]);
                        llist2.Add(Geometrycs.Rotar_vector(new Points(0, espesores[i], true), Geometrycs.GetAngle(p2[i], p3[i])) + p3[i]);
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p4[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p4[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist2[3], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist2[3]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(llist2[2], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((llist2[2]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }
                        if (!intersecpillList[internalideint].Exists(p => p.compare(p3[i], round_SD_internal)))
                        {
                            intersecpillList[internalideint].Add((p3[i]));
                            if (intersecpillList[internalideint].Count > 2)
                            {
                                if (Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 1] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 2])), round_SD_internal) ==
                                    Math.Round(Geometrycs.Get_Angle((intersecpillList[internalideint][intersecpillList[internalideint].Count - 2] - intersecpillList[internalideint][intersecpillList[internalideint].Count - 3])), round_SD_internal))
                                {
                                    intersecpillList[internalideint].RemoveAt(intersecpillList[internalideint].Count - 2);
                                }
                            }
                        }


                    }

                }

                // Web cage between the start cut (indexes 0 and 1) and the end cut (indexes 2 and
                // 3), with ties false.
                Create_rectrebar(llist1[0], llist1[1], llist2[2], llist2[3], cover, ind_bar_corner, ind_bar_edge, bar_spacing, false);
            }


            // Only junctions that gathered more than three points get a cage.
            for (int i = 0; i < intersecpillList.Count; i++)
            {
                if (intersecpillList[i].Count > 3)
                {
                    // A four-point junction with both pairs of opposite sides parallel and a
                    // quarter turn between them becomes a tied rectangular cage.
                    if (intersecpillList[i].Count == 4)
                    {
                        double angPri = Math.Round(Geometrycs.Get_Angle((intersecpillList[i][3] - intersecpillList[i][0])), round_SD_internal);
                        double angsec = Math.Round(Geometrycs.Get_Angle((intersecpillList[i][2] - intersecpillList[i][1])), round_SD_internal);

                        double angPri2 = Math.Round(Geometrycs.Get_Angle((intersecpillList[i][0] - intersecpillList[i][1])), round_SD_internal);
                        double angsec2 = Math.Round(Geometrycs.Get_Angle((intersecpillList[i][3] - intersecpillList[i][2])), round_SD_internal);

                        if (angPri == angsec && angPri2 == angsec2)
                        {
                            // Example: side 0→3 at angle 0 and side 1→0 at π/2 give angtotal π/2,
                            // which matches. With side 1→0 at -π/2, angtotal wraps to 3π/2 and
                            // does not match.
                            double angtotal = angPri2 - angPri;
                            if (angtotal < 0)
                            {
                                angtotal += Math.PI * 2;
                            }
                            if (Math.Round(angtotal, round_SD_internal) == Math.Round(Math.PI / 2, round_SD_internal))
                            {
                                //  interseccion perfecta de 4 lados
                                Create_rectrebar(intersecpillList[i][0], intersecpillList[i][1], intersecpillList[i][2], intersecpillList[i][3], cover, ind_bar_corner, ind_bar_edge, bar_spacing, true);

                            }

                        }
                        else
                        {
                            // Four points without parallel opposite sides become a polygonal cage.
                            Create_polyrebar(intersecpillList[i], cover, ind_bar_corner, ind_bar_edge, bar_spacing);
                        }
                    }
                    else
                    {
                        // Five or more points become a polygonal cage through all of them.
                        Create_polyrebar(intersecpillList[i], cover, ind_bar_corner, ind_bar_edge, bar_spacing);
                    }


                }
            }
            // The outline is in the same centered frame as the walk.
            return contorno;
        }

        /// <summary>
        /// Adds one rectangular cage for the quad p1, p2, p3, p4, taking p1 to p4 as its length and
        /// p1 to p2 as its width. Area grows by length times width before cover is removed, while
        /// the bar counts use the sizes less twice the cover.
        /// </summary>
        public void Create_rectrebar(Points p1, Points p2, Points p3, Points p4, double cover, int ind_bar_corner, int ind_bar_edge, double bar_spacing, bool ties)
        {
            // Starts the reinforcements of the elements

            int ind_bar = Detailing.Parameters.Wall_Ind_H_Rebars;
            double area = Points.Distance(p1, p4);
            double area2 = Points.Distance(p1, p2);
            // Direction of the length side, passed to Rect_Rebar together with the net sizes.
            double df = Geometrycs.Get_Angle(p4 - p1);

            // The gross plan area is counted before the cover is subtracted.
            this.Area += area * area2;
            area = Math.Round(area - cover * 2, 4);
            area2 = Math.Round(area2 - cover * 2, 4);

            // Spaces along each side are the net side less two bars of the Wall_Ind_H_Rebars size
            // and one corner bar, divided by bar_spacing and rounded up, with a minimum of 2.
            // Example: a net length of 0.9, bar diameters summing to 0.04 and spacing 0.2 give
            // ceil(4.3) = 5.
            int SAreas = (int)Math.Ceiling(((area - Detailing.configuration.rebars[ind_bar].Diam * 2 - Detailing.configuration.rebars[ind_bar_corner].Diam) / bar_spacing)) + 0;
            int SAreas2 = (int)Math.Ceiling(((area2 - Detailing.configuration.rebars[ind_bar].Diam * 2 - Detailing.configuration.rebars[ind_bar_corner].Diam) / bar_spacing)) + 0;
            if (SAreas < 2)
            {
                SAreas = 2;
            }
            if (SAreas2 < 2)
            {
                SAreas2 = 2;
            }
            Rect_Rebars.Add(new Rect_Rebar(ind_bar_edge, SAreas, SAreas2, ind_bar_corner, area, area2, ind_bar, df, ties));
            // The position is the average of the four corners.
            Rect_Rebars_pos.Add((p1 + p2 + p3 + p4) / 4);
            // Reinforcement is terminated
        }

        /// <summary>
        /// Adds a polygonal cage through corner_points and stores the vertex average as its
        /// position. The polygon's area from Geometrycs.GetArea is added to Area.
        /// </summary>
        public void Create_polyrebar(List<Points> corner_points, double cover, int ind_bar_corner, int ind_bar_edge, double bar_spacing)
        {
            int ind_bar = Detailing.Parameters.Wall_Ind_H_Rebars;
            Poly_Rebars.Add(new Poly_Rebar(corner_points, cover, ind_bar, ind_bar_corner, ind_bar_edge, bar_spacing));
            Points tpuntos = new Points(0, 0, true);
            for (int ig = 0; ig < corner_points.Count; ig++)
            {
                tpuntos += corner_points[ig];
            }
            tpuntos /= corner_points.Count;

            this.Area += Geometrycs.GetArea(corner_points);

            Poly_Rebars_pos.Add(tpuntos);
        }


        /// <summary>
        /// Walks the wall's segments like the constructor but measures the turn the other way
        /// round, as the previous direction minus the candidate's direction, so at each node it
        /// takes the opposite rotational sense. It tracks thicknesses but not names.
        /// </summary>
        public void ordenar(Wall_ZENLELIX wall)
        {
            List<Points> P1odlist = new List<Points>();
            List<Points> p1lista = new List<Points>();
            List<Points> p2lista = new List<Points>();
            List<bool> trayectolist = new List<bool>();
            List<Points> CenterP = new List<Points>();
            List<double> ThicknessOrden = new List<double>();
            bool buscando2 = true;
            bool buscando = true;
            int i = -1;
            // Here buscando2 ends true when P1 is free and buscando when P2 is free, the reverse
            // of the constructor's use of those names.
            for (int ig = 0; ig < wall.P1.Count; ig++)
            {
                buscando2 = true;
                buscando = true;
                for (int ig2 = 0; ig2 < wall.P1.Count; ig2++)
                {
                    if (ig2 != ig)
                    {
                        if (wall.P1[ig2].Equals(wall.P1[ig]) || wall.P2[ig2].Equals(wall.P1[ig]))
                        {
                            buscando2 = false;
                        }
                        if (wall.P1[ig2].Equals(wall.P2[ig]) || wall.P2[ig2].Equals(wall.P2[ig]))
                        {
                            buscando = false;
                        }
                    }
                }
                if (buscando2 || buscando)
                {
                    i = ig;
                    break;
                }
            }

            bool vari = false;

            if (buscando2)
            {
                P1odlist.Add(wall.P1[i]);
                P1odlist.Add(wall.P2[i]);
                trayectolist.Add(false);
                ThicknessOrden.Add(wall.Thickness[i]);


                p1lista.Add(wall.P1[i]);
                p2lista.Add(wall.P2[i]);
            }
            else if (buscando)
            {
                P1odlist.Add(wall.P2[i]);
                P1odlist.Add(wall.P1[i]);
                trayectolist.Add(false);
                ThicknessOrden.Add(wall.Thickness[i]);


                p1lista.Add(wall.P1[i]);
                p2lista.Add(wall.P2[i]);
            }
            else
            {
                vari = true;
                i = 0;
                P1odlist.Add(wall.P1[i]);
                P1odlist.Add(wall.P2[i]);
                trayectolist.Add(false);
                ThicknessOrden.Add(wall.Thickness[i]);


                p1lista.Add(wall.P1[i]);
                p2lista.Add(wall.P2[i]);
            }

            bool prosi = true;
            while (prosi)
            {
                double angM = 10;
                int ind = -1;
                int ind2 = -1;
                for (int ip = 0; ip < wall.P1.Count; ip++)
                {
                    if (ip != i)
                    {
                        if (wall.P1[ip].Equals(P1odlist[P1odlist.Count - 1]))
                        {
                            // Angle from the candidate's direction to the direction back, wrapped
                            // into 0 to 2π; the smallest is taken. Example: back at π and
                            // candidate at π/2 give π/2 here, where the constructor gets 3π/2.
                            double ang = Geometrycs.Get_Angle((P1odlist[P1odlist.Count - 2] - P1odlist[P1odlist.Count - 1])) -
                                         Geometrycs.Get_Angle(
                                             (wall.P2[ip] - P1odlist[P1odlist.Count - 1]));
                            if (ang < 0)
                            {
                                ang += Math.PI * 2;
                            }
                            if (ang < angM)
                            {
                                angM = ang;
                                ind2 = -1;
                                ind = ip;
                            }
                        }
                        else if (wall.P2[ip].Equals(P1odlist[P1odlist.Count - 1]))
                        {
                            double ang = Geometrycs.Get_Angle((P1odlist[P1odlist.Count - 2] - P1odlist[P1odlist.Count - 1])) -
                                         Geometrycs.Get_Angle(
                                             (wall.P1[ip] - P1odlist[P1odlist.Count - 1]));
                            if (ang < 0)
                            {
                                ang += Math.PI * 2;
                            }
                            if (ang < angM)
                            {
                                angM = ang;
                                ind2 = ip;
                                ind = -1;
                            }
                        }
                    }
                }
                if (ind != -1)
                {
                    i = ind;
                    P1odlist.Add(wall.P2[i]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    bool encotendrado = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encotendrado = true;
                            trayectolist[ila] = encotendrado;
                            break;
                        }
                    }
                    if (!encotendrado)
                    {

                        trayectolist.Add(encotendrado);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }
                else if (ind2 != -1)
                {
                    i = ind2;
                    P1odlist.Add(wall.P1[i]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    bool encontrado1 = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encontrado1 = true;
                            trayectolist[ila] = encontrado1;
                            break;
                        }
                    }
                    if (!encontrado1)
                    {
                        trayectolist.Add(encontrado1);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }
                else
                {
                    // Dead end: the walk steps back along the current segment and records its
                    // second pass.
                    P1odlist.Add(P1odlist[P1odlist.Count - 2]);
                    ThicknessOrden.Add(wall.Thickness[i]);
                    bool encontrado1 = false;
                    for (int ila = 0; ila < p1lista.Count; ila++)
                    {
                        if (wall.P2[i].Equals(p2lista[ila]) && wall.P1[i].Equals(p1lista[ila]))
                        {
                            encontrado1 = true;
                            trayectolist[ila] = encontrado1;
                            break;
                        }
                    }
                    if (!encontrado1)
                    {
                        trayectolist.Add(encontrado1);
                        p1lista.Add(wall.P1[i]);
                        p2lista.Add(wall.P2[i]);
                    }
                }

                prosi = false;
                foreach (bool b in trayectolist)
                {
                    if (!b)
                    {
                        prosi = true;
                        break;
                    }
                    // Same closed-loop reversal as in the constructor, without names.
                    if (vari)
                    {
                        vari = false;
                        int indi = trayectolist.IndexOf(true);
                        trayectolist[indi] = false;
                        P1odlist.RemoveAt(P1odlist.Count - 1);
                        int ire = 0;
                        int last = P1odlist.Count;

                        for (; ire < trayectolist.Count - indi; ire++)
                        {
                            P1odlist.Add(P1odlist[last - 2 - ire]);
                            ThicknessOrden.Add(ThicknessOrden[last - 2 - ire]);
                            trayectolist[trayectolist.Count - 1 - ire] = true;
                        }

                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Get_p_wall uses the result to pick the sign of its offset. A test point 10 units from
        /// pa, a quarter turn back from Get_Angle(pb - pa), is checked against the line y = m·x + B
        /// through both points. The method returns true when that point lies above the line by more
        /// than error; for a vertical line it returns whether pb is above pa.
        /// </summary>
        public bool signoC(Points pa, Points pb)
        {
            double error = 0.05;
            double ang = Geometrycs.Get_Angle(pb - pa) - Math.PI / 2;
            double ang2 = ang * 180 / Math.PI;
            double anx = Math.Sin(ang) * 1;
            double any = Math.Cos(ang) * 1;
            double B = 0;

            double m1 = pa.PsX;
            double n1 = pa.PsY;
            double m2 = pb.PsX;
            double n2 = pb.PsY;

            double m = 0;
            bool so = true;
            if (m2 == m1)
            {
                if (n2 > n1)
                {
                    so = true;
                }
                else
                {
                    so = false;
                }
            }
            else
            {
                // Intercept of the line through both points, B = (n1·m2 - n2·m1)/(m2 - m1); the
                // slope is then recovered from whichever point has a nonzero x. Example: pa (0,0),
                // pb (2,4) give B = 0 and, because m1 is 0, m = (4 - 0)/2 = 2.
                B = (n1 * m2 - n2 * m1) / (m2 - m1);
                if (m1 == 0)
                {
                    m = (n2 - B) / m2;
                }
                else
                {
                    m = (n1 - B) / m1;
                }

                // Signed offset of the test point (m1 + 10·cos ang, n1 + 10·sin ang) from the
                // line, plus the tolerance; dividing by sqrt(1 + m²) does not change the sign.
                // Example: pa (0,0), pb (2,0) with Get_Angle(pb - pa) taken as 0 put the test
                // point at (0,-10), so cx is about 10.05 and the result is false.
                double cx = ((m) * (m1 + (any * 10))) - ((anx * 10) + n1) + B + error;
                double cx1 = ((m) * (m1 + (any * 10))) - ((anx * 10) + n1) + B - error;
                double den = Math.Sqrt(1 + m * m);
                cx = cx / den;
                cx1 = cx1 / den;
                if (cx < 0)
                {
                    so = true;
                }
                else
                {
                    so = false;
                }
            }
            return so;

        }


        /// <summary>
        /// Finds where the two outline offsets meet at po2, the point between the steps po1→po2 and
        /// po2→po3. Each step's line is shifted by half its thickness to the side chosen by signoC
        /// and held as slope and intercept, or as an infinite slope and an x value when it is
        /// vertical to two decimals. Returns the crossing point, two points across po2 for parallel
        /// steps of different thickness, or an empty list for parallel steps of equal thickness.
        /// </summary>
        public List<Points> Get_p_wall(Points po1, Points po2, Points po3, double thick1, double thick2)
        {
            // Halved because each face lies half the thickness from the centerline.
            thick1 /= 2;
            thick2 /= 2;
            List<Points> psSend = new List<Points>();
            bool signo = true;
            int round1 = 2;
            int round2 = 7;

            double m_left = 0;
            double m_center = 0;

            double n1_right = 0;
            double m1_right = 0;
            double m_right = 0;
            double n_right = 0;
            double n2_left = 0;
            double m2_left = 0;
            double n_left = 0;
            double n2_right = 0;
            bool so = true;
            double thickpan = 0;

            //dado un primer punto
            m2_left = po1.PsX;
            // m2_left and n2_left hold the first point's x and y, and m_center and n_right the
            // second's; the same variables are reloaded for the second step below.
            n2_left = po1.PsY;
            //y un punto medio

            m_center = po2.PsX;
            n_right = po2.PsY;
            //segundo punto


            so = signoC(po1, po2);
            thickpan = thick1;
            thickpan = signo ? thickpan : -thickpan;
            // First step vertical: its offset line is x = x1 ± thick1, and the slope is marked
            // infinite.
            if (Math.Round(m_center, round1) == Math.Round(m2_left, round1))
            {
                n1_right = m2_left;
                if (so)
                {
                    n1_right += thickpan;
                }
                else
                {
                    n1_right -= thickpan;
                }
                m_left = double.PositiveInfinity;
            }
            else
            {

                // Otherwise the intercept through po1 and po2 is found, then the slope from a
                // point with nonzero x rounded to 7 decimals.
                n1_right = (n2_left * m_center - n_right * m2_left) / (m_center - m2_left);
                if (Math.Round(m2_left, round1) == 0)
                {
                    m_left = Math.Round((n_right - n1_right) / m_center, round2);
                }
                else
                {
                    m_left = Math.Round((n2_left - n1_right) / m2_left, round2);
                }
                // A vertical shift of thick1·sqrt(m² + 1) moves the line a perpendicular distance
                // thick1. Example: slope 1 and thick1 0.1 shift the intercept by about 0.1414.
                thickpan = thick1 * Math.Sqrt(m_left * m_left + 1);
                thickpan = signo ? thickpan : -thickpan;
                if (so)
                {
                    n1_right += thickpan;
                }
                else
                {
                    n1_right -= thickpan;
                }
            }
            // The first offset line is kept as m_right (slope) and n_left (intercept, or x when
            // vertical) before the variables are reused.
            m_right = m_left;
            n_left = n1_right;


            m2_left = po2.PsX;
            n2_left = po2.PsY;

            m_center = po3.PsX;
            n_right = po3.PsY;
            //segundo punto
            so = signoC(po2, po3);
            thickpan = thick2;
            thickpan = signo ? thickpan : -thickpan;
            // Second step vertical: the crossing's x is its offset x, and y comes from the first
            // line, or is po2's y when that line is vertical too.
            if (Math.Round(m_center, round1) == Math.Round(m2_left, round1))
            {
                n1_right = m2_left;
                if (so)
                {
                    n1_right += thickpan;
                }
                else
                {
                    n1_right -= thickpan;
                }
                m1_right = n1_right;
                if (double.IsInfinity(m_right) == false)
                {
                    n2_right = m1_right * m_right + n_left;
                }
                else
                {
                    n2_right = n2_left;
                }
                m_left = double.PositiveInfinity;
            }
            else
            {

                // Second line's intercept, slope and offset, computed exactly as for the first.
                n1_right = (n2_left * m_center - n_right * m2_left) / (m_center - m2_left);
                if (Math.Round(m2_left, round1) == 0)
                {
                    m_left = Math.Round((n_right - n1_right) / m_center, round2);
                }
                else
                {
                    m_left = Math.Round((n2_left - n1_right) / m2_left, round2);
                }
                thickpan = thick2 * Math.Sqrt(m_left * m_left + 1);
                thickpan = signo ? thickpan : -thickpan;
                if (so)
                {
                    n1_right += thickpan;
                }
                else
                {
                    n1_right -= thickpan;
                }
                // Second line horizontal: the crossing's y is its intercept, and x comes from the
                // first line. That x is po2's x when the first line is horizontal too, and its x
                // value when it is vertical.
                if (Math.Round(m_left, round1) == 0)
                {
                    n2_right = n1_right;
                    if (!double.IsInfinity(m_right))
                    {
                        if (Math.Round(m_right, round1) == 0)
                        {
                            m1_right = m2_left;
                        }
                        else
                        {
                            m1_right = (n2_right - n_left) / m_right;
                        }
                    }
                    else
                    {
                        m1_right = n_left;
                    }

                }
                else if (!double.IsInfinity(m_right))
                {
                    // General case: x = (b2 - b1)/(m1 - m2), with y taken from the first line.
                    m1_right = (n1_right - n_left) / (m_right - m_left);
                    n2_right = m_right * m1_right + n_left;
                }
                else
                {
                    // First line vertical: x is its offset x, and y comes from the second line.
                    m1_right = n_left;
                    n2_right = m_left * m1_right + n1_right;
                }
            }
            // Slopes equal to two decimals mean parallel steps; two vertical lines count too,
            // because a rounded infinity still equals infinity.
            if (Math.Round(m_right, round1) == Math.Round(m_left, round1))
            {
                if (thick1 != thick2)
                {
                    // Thickness step: the two points sit thick1 and thick2 from po2 on the same
                    // side, measured across the direction of the second step.
                    psSend.Add(Geometrycs.Rotar_vector(new Points(0, -thick1, true), Geometrycs.GetAngle(po2, po3)) + po2);
                    psSend.Add(Geometrycs.Rotar_vector(new Points(0, -thick2, true), Geometrycs.GetAngle(po2, po3)) + po2);
                }
                m_right = m_left;
                n_left = n1_right;
            }
            else
            {
                m_right = m_left;
                n_left = n1_right;
                // Example: po1 (0,0), po2 (2,0), po3 (2,2), both thicknesses 0.2, taking Get_Angle
                // of (2,0) as 0. The first line is y = -0.1 and the second x = 2.1, so the point
                // returned is (2.1, -0.1).
                psSend.Add(new Points(m1_right, n2_right, true));
            }

            return psSend;
        }
        /// <summary>
        /// Scales Area by the configured minimum and maximum ratios, so Area must already be final.
        /// </summary>
        public void Set_MinMax_Quantity()
        {
            Min_Quantity = (this.Area) * (Detailing.Parameters.cuantiaminimawall);
            Max_Quantity = this.Area * Detailing.Parameters.cuantiamaximawall;
        }
        /// <summary>
        /// Recomputes both bounds and the ratio, then compares the ratio with each bound divided
        /// back by Area, that is with the configured ratios themselves. Returns an empty string
        /// when the ratio is in range. The maximum check runs second, so its message would replace
        /// the minimum one.
        /// </summary>
        public string WarningQuantity()
        {
            string advice = "";
            Set_MinMax_Quantity();
            Set_Quantity();
            // Se recalcula la cuantia de la seccion
            if (this.Quantity < (Min_Quantity / this.Area))
            {
                // Example: a ratio of 0.002 against a configured minimum of 0.0025 gives this
                // message.
                advice = "The amount of reinforcement on the wall (" + Quantity + ") is less than minimum allowed for seismic desing (" + Detailing.Parameters.cuantiaminimawall + ").";
            }
            if (this.Quantity > (Max_Quantity / this.Area))
            {
                advice = "The amount of reinforcement on the wall (" + Quantity + ") exceeds than maximum allowed for seismic desing (" + Detailing.Parameters.cuantiamaximawall + ").";
            }
            return advice;
        }
        /// <summary>
        /// Sums the longitudinal steel area of every cage and divides by Area to get a ratio. With
        /// Area at 0, the double division gives infinity or NaN rather than throwing.
        /// </summary>
        public void Set_Quantity()
        {
            Quantity = 0;
            for (int i = 0; i < Rect_Rebars.Count; i++)
            {
                // Each rebar's Reinforce_area is added once, and any exception while reading it
                // is swallowed, so a failing cage adds nothing to the sum and no error is raised.
                try { Quantity += Rect_Rebars[i].Reinforce_area; } catch { }
            }
            for (int i = 0; i < Poly_Rebars.Count; i++)
            {
                try { Quantity += Poly_Rebars[i].Reinforce_area; } catch { }
            }
            // Example: a total bar area of 0.006 over an Area of 1.2 gives 0.005.
            Quantity = Quantity / Area;
        }
        /// <summary>
        /// Sum of tie and hook volumes over both kinds of cage.
        /// </summary>
        public double Get_Tie_Vol()
        {
            double vol = 0;

            for (int i = 0; i < Rect_Rebars.Count; i++)
            {
                vol += Rect_Rebars[i].Tie_volum + Rect_Rebars[i].Hook_volum;
            }

            for (int i = 0; i < Poly_Rebars.Count; i++)
            {
                vol += Poly_Rebars[i].Tie_volum + Poly_Rebars[i].Hook_volum;
            }
            return vol;
        }
        /// <summary>
        /// Longitudinal steel volume for a height Long: the total bar area of all cages times Long.
        /// Example: a total of 0.004 over a height of 3 gives 0.012.
        /// </summary>
        public double Get_Long_Rebar_Vol(double Long)
        {
            double vol = 0;

            for (int i = 0; i < Rect_Rebars.Count; i++)
            {
                vol += Rect_Rebars[i].Reinforce_area;
            }

            for (int i = 0; i < Poly_Rebars.Count; i++)
            {
                vol += Poly_Rebars[i].Reinforce_area;
            }
            return vol * Long;
        }

        /// <summary>
        /// Two sections are equal when their names match; geometry and cages are not compared.
        /// </summary>
        public bool Equals(Wall_Section sect)
        {
            return (this.Name == sect.Name);
        }
        /// <summary>
        /// Shallow copy: the clone shares the original's lists of points and cages, so a change to
        /// one of those lists shows in both.
        /// </summary>
        public object Clone()
        {
            return (this.MemberwiseClone());
        }
    }
}
