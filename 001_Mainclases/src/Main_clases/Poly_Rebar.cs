/*
 * Builds and edits the bar layout of one polygonal section. The constructor offsets each side of
 * the given vertex list by cover plus tie and corner-bar sizes, toward a side chosen from the
 * list's winding. It takes the meeting point of each pair of consecutive offset sides as a corner
 * bar, then counts bars per side from side length and spacing before Create_all_edges places them.
 * Ties and hooks are added or removed by index. Each one is also registered in
 * Detailing.Data_Static.rebars_Pieces, and the returned index is kept. Each one is also grouped
 * into distinct pieces with use counts, which the Delete and Change methods keep in step with the
 * volume totals.
 */
using Main_clases;
using System;
using System.Collections.Generic;
using UnityEngine;
using System.Linq;

namespace Main_clases
{

    /// <summary>
    /// Index a of the Corner_ lists and of Edge_bar_number and Edge_barpos refers to corner a and
    /// to the side from corner a to corner a+1; the last side closes back to corner 0.
    /// </summary>
    [System.Serializable]
    public class Poly_Rebar : IEquatable<Poly_Rebar>, System.ICloneable
    {
        public List<int> Edge_bar_ind = new List<int>();                     // indice del rebar selelccionado para el rebar de borde
        public List<int> Edge_bar_number = new List<int>();              // numero de barras de borde
        public List<List<Points>> Edge_barpos = new List<List<Points>>();              // posicion de las barras de borde
        public List<double> Edge_bar_cover = new List<double>();
        public List<int> Corner_bar_ind = new List<int>();
        public List<Points> Corner_barpos = new List<Points>();

        /// <summary>
        /// Cycles 0, 1, 2, 3, 0 over successively created ties.
        /// </summary>
        public List<int> Tie_Flip = new List<int>();                        // flip del tie
        /// <summary>
        /// Holds the index returned by Add_Tie_Rectangular; Delete_Tie and Change_Tie_rebar reach
        /// the registered piece through it, so it must stay parallel with Tie_Flip, Tie_pos and
        /// Tie_Angle.
        /// </summary>
        public List<int> Tie_ind = new List<int>();           // indice del Tie_Rebar_rectangular en data static
        public List<Points> Tie_pos = new List<Points>();                     // posicion del Tie
        public List<double> Tie_Angle = new List<double>();               // angulo del Tie
        public double Tie_volum;                                             // volumen dl Tie

        public List<int> Hook_ind = new List<int>();          // indice del Hook_Rebar_ en data static
        public List<int> Hook_flip = new List<int>();
        public List<Points> Hook_Pos = new List<Points>();                    // posicion del Hook
        public List<double> Hook_Angle = new List<double>();              // angulo del Hook
        public double Hook_volum;

        /// <summary>
        /// Ties_Unique, Ties_Unique_flip and Ties_Unique_repeated are parallel: each distinct tie
        /// by the type's own equality, the flip of its first occurrence, and how many placed ties
        /// match it.
        /// </summary>
        public List<Tie_Rebar_rectangular> Ties_Unique = new List<Tie_Rebar_rectangular>();
        public List<int> Ties_Unique_flip = new List<int>();
        public List<int> Ties_Unique_repeated = new List<int>();

        /// <summary>
        /// Same grouping for hooks, without a flip list; Hook_Unique_repeated[k] counts the placed
        /// hooks equal to Hook_Unique[k].
        /// </summary>
        public List<Hook_Rebar_> Hook_Unique = new List<Hook_Rebar_>();
        public List<int> Hook_Unique_repeated = new List<int>();

        // - clase que guarda los rebar points y la información de cada rebar
        public double Reinforce_area;                                     

        /// <summary>
        /// Leaves every list empty and every total at zero.
        /// </summary>
        public Poly_Rebar(){
        }
        /// <summary>
        /// corner_points are the polygon's vertices in order and need at least two, because vertex
        /// 0 reads both its last and its next neighbour; every bar index selects from
        /// Detailing.configuration.rebars.
        /// </summary>
        public Poly_Rebar(List<Points> corner_points, double cover,int tie_bar_ind,int ind_bar_corner,int ind_bar_edge,double edgbar_spacing)
        {

            // The tie wraps the longitudinal bars, so its diameter is added to the clear cover
            // before any side is offset.
            cover = cover + Detailing.configuration.rebars[tie_bar_ind].Diam;
            List<double> covers = new List<double> ();
            List<double> spacing = new List<double>();


            // One cover, corner index, edge index and spacing is stored per side, so the code
            // below can read them per corner even though this constructor gives them all the same
            // value.
            for (int i=0;i< corner_points.Count; i++) 
            { 
                covers.Add(cover);
                Corner_bar_ind.Add(ind_bar_corner);
                Edge_bar_ind.Add(ind_bar_edge);
                spacing.Add(edgbar_spacing);
            }

            // Counts one corner bar per vertex; the intermediate edge bars add their area later,
            // in Create_all_edges.
            Reinforce_area = Detailing.configuration.rebars[ind_bar_corner].Area * corner_points.Count;

            // sigval is the number of decimals at which two x values count as equal, which marks a
            // side as vertical; round2 is the number of decimals kept for slopes.
            var sigval = 7;
            var round2 = 2;
            // This is the plain vertex average, not the area centroid, and every bar position
            // comes out relative to it because new_poly is shifted by it.
            Points center = new Vector2(0f, 0);
            List<Points> new_poly = new List<Points>();
            double do2 = 0;
            bool try1 = true;
            double suma1 = 0;
            double suma2 = 0;
            
           foreach (Points po in corner_points)
            {
                center = po + center;
            }
            center = center / corner_points.Count ;
            // At each vertex, d0 points to the previous vertex and d1 to the next. Each term adds
            // 2π to a non-positive difference, so the two terms at a vertex sum to 2π. suma1
            // therefore totals the angles turned one way and suma2 the other way. For a square,
            // one sum is 2π and the other 6π, depending on the order of the vertices.
            for (int i =0; i < corner_points.Count; i++)
            {
                double d0;
                double d1;
                if (i==0)
                {
                    d0 = Geometrycs.Get_Angle(corner_points.Last()-corner_points[i]);
                    d1 = Geometrycs.Get_Angle(corner_points[i+1] - corner_points[i]);
                    suma1 += (((d0 - d1 > 0 ? 0 : 2 * Math.PI)) + d0 - d1);
                    suma2 += ((d1 - d0 > 0 ? 0 : 2 * Math.PI)) + d1 - d0;
                }
                else if(i== corner_points.Count-1)
                {
                    d0 = Geometrycs.Get_Angle(corner_points[i - 1] - corner_points[i]);
                    d1 = Geometrycs.Get_Angle(corner_points[0] - corner_points[i]);
                    suma1 += (((d0 - d1 > 0 ? 0 : 2 * Math.PI)) + d0 - d1);
                    suma2 += ((d1 - d0 > 0 ? 0 : 2 * Math.PI)) + d1 - d0;
                }
                else 
                {
                    d0 = Geometrycs.Get_Angle(corner_points[i - 1] - corner_points[i]);
                    d1 = Geometrycs.Get_Angle(corner_points[i + 1] - corner_points[i]);
                    suma1 += (((d0 - d1 > 0 ? 0 : 2 * Math.PI)) + d0 - d1);
                    suma2 += ((d1 - d0 > 0 ? 0 : 2 * Math.PI)) + d1 - d0;
                }
                new_poly.Add(corner_points[i]- center);

            }

            // try1 records the winding of the vertex list and flips the sign of every offset
            // below, so the offset lands on the same side of the outline for either order.
            if (suma1 > suma2) 
            {
                try1 = true;
            }
            else
            {
                try1 = false;
            }

            double angulo0 = 0;
            double angulo1 = 0;
            double Ctemp_x = 0;
            double Ctemp_y = 0; 

            // Each side is kept as y = slope·x + intercept, with angulo0/ax for the previous side
            // and angulo1/bx for the current one; a vertical side stores its x in the intercept
            // and +∞ as its slope.
            double ax = 0;
            double bx = 0;
            double bxx = new_poly.Last().PsX;
            double byy = new_poly.Last().PsY;
            double B_x1 = new_poly[0].PsX;
            double B_y1 = new_poly[0].PsY;
            // Before the loop, the previous side is the closing side from the last vertex to the
            // first, so vertex 0 also has a side to intersect with; A_D says which way signoC puts
            // that side's offset.
            bool A_D = signoC(new_poly.Last(), new_poly[0]);
            bool B_D = true;

            // Offset distance is cover plus half the corner bar, measured to the bar's axis.
            double din1 = (covers.Last() + Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam/2) ;
            din1 = try1 == true ? din1 : -din1;

            //comprobar si la recta  entregada es completamente vertical
            if (Math.Round(B_x1, sigval) == Math.Round(bxx, sigval))
            {
                // A vertical side moves sideways by the distance itself; the sign from signoC
                // picks the direction.
                ax = bxx;
                if (A_D==true)
                {
                    ax += din1;
                }
                else
                {
                    ax -= din1;
                }
                Ctemp_x = ax;
                angulo0 = double.PositiveInfinity;
            }

            //si no es vertical calcula los factores de la recta entregada
            else 
            {
                // Intercept of the line through both points, from y = m·x + c solved for c.
                ax = (byy * B_x1 - B_y1 * bxx) / (B_x1 - bxx);
                // The slope is read back as (y - c)/x from a point whose x is not zero, because
                // that quotient has no value at x = 0.
                if (Math.Round(bxx, sigval) == 0)
                {
                    angulo0 = Math.Round((B_y1 - ax) / B_x1, round2);

                } 
                else
                {
                    angulo0 = Math.Round((byy - ax) / bxx, round2);
                }
                // Shifting the intercept by d·sqrt(m²+1) moves the line a perpendicular distance
                // d; with slope 1 and d = 50, the intercept moves about 70.7.
                din1 = (covers.Last() + Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam / 2) * Math.Sqrt((Math.Pow(angulo0,2) + 1)); 
                din1 = try1 == true ? din1 : -din1;

                if (A_D==true)
                {
                    ax += din1;
                } 
                else
                {
                    ax -= din1;
                }

                // For a horizontal previous side, the corner's y is simply its intercept.
                if (Math.Round(angulo0, sigval) == 0)
                {
                    Ctemp_y = ax; 
                }
            }
            // Repeating the first point closes the outline, so the loop visits every side,
            // including last-to-first.
            new_poly.Add(new_poly[0]);

            // recorre cada recta de la poly y calcula el vertice con la recta anterior
            for (int i = 0; i < new_poly.Count-1; i++)
            {
                bxx = new_poly[i].PsX;
                byy = new_poly[i].PsY;
                B_x1 = new_poly[i + 1].PsX;
                B_y1 = new_poly[i + 1].PsY;

                // B_D is the offset direction for the current side, from vertex i to vertex i+1.
                B_D = signoC(new_poly[i], new_poly[i + 1]);

                // The current side uses corner i's cover and bar, so corner i sits at the meeting
                // of this side and the previous one.
                din1 = (covers[i] + Detailing.configuration.rebars[Corner_bar_ind[i]].Diam / 2);
                din1 = try1 == true ? din1 : -din1;

                // When the current side is vertical, the corner's x is that side's offset x.
                if (Math.Round(B_x1, sigval) == Math.Round(bxx, sigval))
                {
                    bx = bxx;
                    if (B_D == true)
                    {
                        bx += din1;
                    }
                    else
                    {
                        bx -= din1;
                    }

                    Ctemp_x = bx;
                    // When the previous side is sloped, it was offset with corner i-1's bar (the
                    // last corner for i = 0). It is first moved by half the diameter difference,
                    // so it also sits cover plus half of corner i's bar away. With the single
                    // corner index this constructor uses, the difference is zero.
                    if (angulo0.Equals(double.PositiveInfinity) == false)
                    {
                        if (i>0)
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind[i - 1]].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                        }
                        else
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                        }
                        
                        din1 = try1 == true ? din1 : -din1;

                        if (A_D == true)
                        {
                            ax += din1;
                        }
                        else
                        {
                            ax -= din1;
                        }

                        // The corner's y is read off the re-offset previous side at the new x.
                        Ctemp_y = Ctemp_x * angulo0 + ax;
                    }
                    else
                    {
                        // When both sides are vertical, they are parallel, and the corner keeps
                        // vertex i's own y.
                        Ctemp_y = byy;
                    }

                    // +∞ marks this side as vertical for the next vertex, which reads it as
                    // angulo0.
                    angulo1 = Double.PositiveInfinity;
                   
                }

                else
                {
                    // Non-vertical current side: intercept and rounded slope come from the same
                    // formulas as the closing side above.
                    bx = (byy * B_x1 - B_y1 * bxx) / (B_x1 - bxx);
                    if (Math.Round(bxx, sigval) == 0)
                    {
                        angulo1 = Math.Round((B_y1 - bx) / B_x1, round2);
                    }
                    else
                    {
                        angulo1 = Math.Round((byy - bx) / bxx, round2);
                    }

                    din1 = (covers[i] + Detailing.configuration.rebars[Corner_bar_ind[i]].Diam / 2) * Math.Sqrt((Math.Pow(angulo1, 2) + 1));
                    din1 = try1 == true ? din1 : -din1;

                    if (B_D == true)
                    {
                        bx += din1;
                    }
                    else
                    {
                        bx -= din1;
                    }


                    
                    // When the current side is horizontal, its offset intercept is the corner's y,
                    // and the x has to come from the previous side.
                    if (Math.Round(angulo1, sigval) == 0)
                    {
                        Ctemp_y = bx;
                        if (angulo0.Equals(double.PositiveInfinity) == false)
                        {
                            if (i > 0)
                            {
                                din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind[i - 1]].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                            }
                            else
                            {
                                din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                            }
                            
                            din1 = try1 == true ? din1 : -din1;

                            if (A_D == true)
                            {
                                ax += din1;
                            }
                            else
                            {
                                ax -= din1;
                            }

                            // If the previous side is horizontal too, no single x follows from y,
                            // so vertex i's x is kept.
                            if (Math.Round(angulo0, sigval) == 0)
                            {
                                Ctemp_x = bxx;

                            }
                            else
                            {
                                // Otherwise, the x is where the previous side reaches that y.
                                Ctemp_x = (Ctemp_y - ax) / angulo0;
                            }
                        }
                        else {
                            // A vertical previous side moves by the diameter difference itself,
                            // with no sqrt(m²+1) factor, and its offset x becomes the corner's x.
                            if (i > 0)
                            {
                                din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind[i - 1]].Diam) / 2 ;
                            }
                            else
                            {
                                din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam) / 2;
                            }
                            
                            din1 = try1 == true ? din1 : -din1;

                            if (A_D == true)
                            {
                                ax += din1;
                            }
                            else
                            {
                                ax -= din1;
                            }
                            Ctemp_x = ax;

                        }
                    
                    }
                    else if (angulo0.Equals(double.PositiveInfinity) == false)
                    {
                        // General case with both sides sloped: the previous side is re-offset the
                        // same way, and then the two lines are intersected.
                        if (i > 0)
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind[i - 1]].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                        }
                        else
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam) / 2 * Math.Sqrt((Math.Pow(angulo0, 2) + 1));
                        }
                       
                        din1 = try1 == true ? din1 : -din1;

                        if (A_D == true)
                        {
                            ax += din1;
                        }
                        else
                        {
                            ax -= din1;
                        }

                        // Solves angulo0·x + ax = angulo1·x + bx. For example, slopes 1 and -1
                        // with intercepts 0 and 10 give x = 5 and y = 5.
                        Ctemp_x = (bx - ax) / (angulo0 - angulo1);
                        Ctemp_y = angulo0 * Ctemp_x + ax;
                    }
                    else
                    {
                        
                        // Previous side vertical, current side sloped: the corner's x is the
                        // previous side's offset x, and y follows from the current side.
                        if (i > 0)
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind[i - 1]].Diam) / 2;
                        }
                        else
                        {
                            din1 = (Detailing.configuration.rebars[Corner_bar_ind[i]].Diam - Detailing.configuration.rebars[Corner_bar_ind.Last()].Diam) / 2;
                        }
                        
                        din1 = try1 == true ? din1 : -din1;

                        if (A_D == true)
                        {
                            ax += din1;
                        }
                        else
                        {
                            ax -= din1;
                        }
                        Ctemp_x = ax;
                        Ctemp_y = angulo1 * Ctemp_x + bx;
                    }
                }
                // The current side becomes the previous side for the next vertex, with its offset
                // intercept and direction.
                angulo0 = angulo1;
                ax = bx;
                A_D = B_D;
                Corner_barpos.Add(new Points(Ctemp_x, Ctemp_y,true));
                if (i>0)
                {
                    // Edge bar count per side is the corner-to-corner length over spacing, rounded
                    // up, plus one, and counts both corner bars; e.g. 950 / 200 gives 6, so 4 bars
                    // lie between the corners.
                    do2 = UnityEngine.Vector2.Distance(Corner_barpos[i - 1], Corner_barpos[i]);
                    do2 = do2 / spacing[i-1];
                    do2  = Math.Ceiling(do2) + 1;
                    Edge_bar_number.Add((int)do2);
                }
                
            }

            // Counts bars on the closing side from the last corner back to corner 0, so
            // Edge_bar_number[a] always belongs to side a→a+1.
            do2 = UnityEngine.Vector2.Distance(Corner_barpos.Last(), Corner_barpos[0]);
            do2 = do2/spacing.Last();
            do2 = Math.Ceiling(do2) + 1;
            Edge_bar_number.Add((int)do2);

            // Runs only after Edge_bar_number holds one count per corner, because Create_all_edges
            // reads it by corner index.
            Create_all_edges();
        }

        /// <summary>
        /// Appends a new side running from pos2 toward pos1, whose bar_num includes both end bars,
        /// so only bar_num - 2 bars are placed. For example, bar_num 4 puts bars at one third and
        /// two thirds of the way. It works from the given points rather than Corner_barpos, and its
        /// entries go after the existing sides.
        /// </summary>
        public void Create_Edge(Points pos2, Points pos1, int bar_ind, int bar_num)
        {
            Edge_bar_ind.Add(bar_ind);
            Edge_bar_number.Add(bar_num);
            Edge_barpos.Add(new List<Points> {  });
            if (bar_num > 2)
            {
                // From here on, pos1 is the vector from pos2 to pos1, not a position.
                pos1 = pos1 - pos2;
                Reinforce_area += Detailing.configuration.rebars[bar_ind].Area * ((bar_num - 2));
                for (int e = 1; e < bar_num - 1; e++)
                {
                    var point = pos2 + (pos1 * e / (bar_num - 1));
                    Edge_barpos.Last().Add(point);
                }
            }
        }

        /// <summary>
        /// Places the intermediate bars evenly along each side; a count of 2 or less adds no bars.
        /// The area uses the same count, and a count below 2 adds no area.
        /// </summary>
        public void Create_all_edges() // crea los puntos de los ejes de fierro de arista usando los puntos de los vertices
        {
            // Appends one position list per corner rather than replacing any, so Edge_barpos[a]
            // matches corner a only when Edge_barpos starts empty, as it does in the constructor.
            for (int a=0;a< Corner_barpos.Count;a++)
            {
                Reinforce_area += Detailing.configuration.rebars[Edge_bar_ind[a]].Area * Math.Max(Edge_bar_number[a] - 2, 0);
                Edge_barpos.Add(new List<Points> {  });
                Points pos0 = Corner_barpos[a];
                Points vec;
                if (a<Corner_barpos.Count-1)
                {
                    // The last corner's side wraps back to corner 0.
                    vec = Corner_barpos[a+1] - Corner_barpos[a];
                }
                else
                {
                    vec = Corner_barpos[0] - Corner_barpos[a];
                }
                
                // Divides the side into count - 1 equal parts and skips both ends, which are the
                // corner bars; a count of 6 puts bars at 1/5 through 4/5 of the side.
                for (int j = 1; j < Edge_bar_number[a]-1; j++)
                {
                    var point = pos0 + vec * j / (Edge_bar_number[a] - 1);
                    Edge_barpos[a].Add(point);
                }
            }
        }

        /// <summary>
        /// Each (indexE, index) pair selects side indexE and bar index within Edge_barpos. The
        /// hook's bar size comes from tie_bar_ind, and the diameter it wraps is that of side 0's
        /// edge bar.
        /// </summary>
        public void Create_Hook(int indexE0,int index0,int indexE1, int index1, int tie_bar_ind) // toma dos puntos de borde y dibuja una linea similar a un estribo entre ellos
        {
            Points pos1 = Edge_barpos[indexE0][index0];
            Points pos2 = Edge_barpos[indexE1][index1];

            Hook_Rebar_ aa = new Hook_Rebar_(pos1, pos2, tie_bar_ind, Detailing.configuration.rebars[Edge_bar_ind[0]].Diam);

            // Equal hooks share one group entry, and the group's count records how many are
            // placed.
            int search = Hook_Unique.IndexOf(aa);

            if (search == -1)
            {
                Hook_Unique.Add(aa);
                Hook_Unique_repeated.Add(1);
            }
            else
            {
                Hook_Unique_repeated[search]++;
            }

            // The registry index is stored per placed hook, so the hook's lists stay parallel with
            // Hook_ind.
            Hook_ind.Add(Detailing.Data_Static.rebars_Pieces.Add_Hook_Rebar(aa));
            // Flip cycles 0, 1, 2, 3, 0 over successive hooks.
            if (Hook_flip.Count() == 0)
            {
                Hook_flip.Add(0);
            }
            else if (Hook_flip.Last() == 3)
            {
                Hook_flip.Add(0);
            }
            else
            {
                Hook_flip.Add(Hook_flip.Last() + 1);
            }
            
            // The hook is placed at the midpoint of its two bars and turned to the direction from
            // the first bar to the second.
            Hook_Pos.Add((pos1 + pos2) / 2);
            Hook_Angle.Add(Geometrycs.Get_Angle(pos2-pos1));
            Hook_volum += aa.Vol;
        }

        /// <summary>
        /// The lookup runs before the new tie is registered, and the group entry is updated after
        /// Tie_Flip grows, so a new group records this tie's flip.
        /// </summary>
        public void Create_Tie(Points p1, Points p2, Points p3, Points p4,  int tie_bar_ind, int long_rebar_ind)
        {
            Tie_Rebar_rectangular aa = new Tie_Rebar_rectangular(p1,  p2,  p3,  p4, Detailing.configuration.rebars[long_rebar_ind].Diam, tie_bar_ind);

            int search = Ties_Unique.IndexOf(aa);
            Tie_ind.Add(Detailing.Data_Static.rebars_Pieces.Add_Tie_Rectangular(aa));
            if (Tie_Flip.Count == 0 || Tie_Flip.Last() == 3) Tie_Flip.Add(0);
            else Tie_Flip.Add(Tie_Flip.Last()+1);
            // Angle follows p4 - p1, and the position is the average of the four points.
            Tie_Angle.Add(Geometrycs.Get_Angle(p4-p1));
            Tie_pos.Add((p1+p2+p3+p4)/4);
            if (search ==-1) 
            {
                Ties_Unique.Add(aa);
                Ties_Unique_flip.Add(Tie_Flip.Last());
                Ties_Unique_repeated.Add(1);
            }
            else
            {
                Ties_Unique_repeated[search]++;
            }
            Tie_volum += aa.Vol;
        }


        /// <summary>
        /// The four (side, bar) pairs select edge bars from Edge_barpos. The diameter the tie wraps
        /// is that of side 0's edge bar.
        /// </summary>
        public void Create_Tie(int indexE0, int index0, int indexE1, int index1, int indexE2, int index2, int indexE3, int index3,int tie_bar_ind)  // toma 4 puntos de borde y genera un estribo entre ellos
        {
            List<Points> pisa = new List<Points>
            {
                Edge_barpos[indexE0][index0],
                Edge_barpos[indexE1][index1],
                Edge_barpos[indexE2][index2],
                Edge_barpos[indexE3][index3]
            };
            // Ordenar_puntos returns the same list, so the tie takes the points in argument order.
            pisa = Ordenar_puntos(pisa);

            Points pos1 = pisa[0];
            Points pos2 = pisa[1];
            Points pos3 = pisa[2];
            Points pos4 = pisa[3];

            Create_Tie(pos1, pos2,pos3, pos4, tie_bar_ind,Edge_bar_ind[0]);
        } 

        public List<Points> Ordenar_puntos(List<Points> points)
        {
            return points;
        }

        /// <summary>
        /// Builds a test point 10 units from pa, perpendicular to pa→pb. It returns true when that
        /// point's signed distance to the line through pa and pb, plus 0.05, is negative. A
        /// vertical pair instead returns true when pb is above pa. Here ax is the slope and cx the
        /// intercept, the reverse of the constructor's naming.
        /// </summary>
        public bool signoC(Points pa,Points pb) // identifica de que lado de la recta esta el segundo punto si es true es arriba o a la derecha
        {
            double concordance = 0.05;    //contundencia del ajuste
            double angulo0 = Geometrycs.Get_Angle(pb - pa) - (Math.PI / 2);     //obtiene el angulo entre los dos puntos
            double yvalue;          //asigna los seno y coseno de un punto a 10 metros de distancia
            double xvalue;

            yvalue = Math.Sin(angulo0) * 1;     
            xvalue = Math.Cos(angulo0) * 1;

            double cx = 0;
            double mx = pa.PsX;
            double my = pa.PsY;
            double bx = pb.PsX;
            double by = pb.PsY;
            double ax = 0;
            double cy1;
            bool valid = true;     
            if (bx == mx)       //si la recta entregada es infinita retorna en base al angulo de los puntos
            {
                if (by > my)
                {
                    valid = true;
                } 
                else
                {
                    valid = false;
                }
              

            }
            else //si la recta no es infinita
            {               //calcula los parametros de la recta
                cx = (my * bx - by * mx) / (bx - mx);
                // The slope is read from pb when pa's x is zero, because (y - c)/x has no value
                // there.
                if (mx == 0)
                {
                    ax = (by - cx) / bx;

                }
                else
                {
                    ax = (my - cx) / mx;
                }


                // Uses the general line form m·x - y + c, divided by sqrt(1+m²), to give the
                // signed perpendicular distance of the test point.
                cy1 = ((ax * (mx + xvalue * 10) - (yvalue * 10 + my) + cx) + concordance) / Math.Sqrt(1 + (ax * ax));   //calcula la distancia del punto con respecto a la recta usando su forma general

                if (cy1 < 0)                    //si la distancia con respecto a la forma general es negativa retorna true
                {
                    valid = true;
                }
                else
                {
                    valid = false;
                }
            }

            return valid;
        }

        /// <summary>
        /// Finds the tie's group by comparing its registry entry with Ties_Unique. It then removes
        /// one use, or the whole group when it was the last use, along with the tie's own entries
        /// at ind. The registry entry itself stays in rebars_Pieces.
        /// </summary>
        public void Delete_Tie(int ind)
        {
            int aa = Ties_Unique.IndexOf(Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Tie_ind[ind]]);
            // The group's volume is subtracted, which equals this tie's volume when the two match.
            Tie_volum -= Ties_Unique[aa].Vol;
            if (Ties_Unique_repeated[aa] == 1)
            {
                Ties_Unique.RemoveAt(aa);
                Ties_Unique_flip.RemoveAt(aa);
                Ties_Unique_repeated.RemoveAt(aa);
            }
            else
            {
                Ties_Unique_repeated[aa]--;
            }

            Tie_ind.RemoveAt(ind);
            Tie_Flip.RemoveAt(ind);
            Tie_Angle.RemoveAt(ind);
            Tie_pos.RemoveAt(ind);

        }

        /// <summary>
        /// Same steps as Delete_Tie for hooks; hook groups have no flip list to trim.
        /// </summary>
        public void Delete_Hook(int ind)
        {
            int aa = Hook_Unique.IndexOf(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[Hook_ind[ind]]);
            Hook_volum -= Hook_Unique[aa].Vol;
            if (Hook_Unique_repeated[aa] == 1)
            {
                Hook_Unique.RemoveAt(aa);
                Hook_Unique_repeated.RemoveAt(aa);
            }
            else
            {
                Hook_Unique_repeated[aa]--;
            }
            Hook_ind.RemoveAt(ind);
            Hook_flip.RemoveAt(ind);
            Hook_Pos.RemoveAt(ind);
            Hook_Angle.RemoveAt(ind);
        }

        /// <summary>
        /// Rebuilds both totals from the groups as volume times use count. For example, groups of 3
        /// and 1 ties with volumes 0.5 and 0.8 give 2.3.
        /// </summary>
        public void Get_tie_Hook_Vol()
        {
            Tie_volum = 0;
            Hook_volum = 0;
            for (int j = 0; j < Ties_Unique.Count; j++)
            {
                Tie_volum += Ties_Unique[j].Vol * Ties_Unique_repeated[j];
            }
            for (int j = 0; j < Hook_Unique.Count; j++)
            {
                Hook_volum += Hook_Unique[j].Vol * Hook_Unique_repeated[j];
            }
        }

        /// <summary>
        /// Moves one tie to another bar size while keeping the groups and Tie_volum consistent: its
        /// volume is taken out under the old size and added back under the new one.
        /// </summary>
        public void Change_Tie_rebar(int indexTie,int rebarIndex)
        {
            int indexRebar = Tie_ind[indexTie];
            Tie_Rebar_rectangular aTie_Rebar = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[indexRebar];
            
            int IndexUnique = Ties_Unique.IndexOf(aTie_Rebar);
            Tie_volum -= Ties_Unique[IndexUnique].Vol;

            // When this tie is the group's only user, the group entry is changed in place and
            // keeps its count of one.
            if (Ties_Unique_repeated[IndexUnique] == 1)
            {
                Ties_Unique[IndexUnique].Change_Rebar_ind(rebarIndex);

                Tie_volum += Ties_Unique[IndexUnique].Vol;
            }
            else
            {
                // When the group is shared, one use is released first. If the group's stored
                // object is this very tie, the group gets a copy, so changing the tie does not
                // change the group the others still belong to.
                Ties_Unique_repeated[IndexUnique]--;
                // The group keeps its own copy when this tie is the one standing for it.
                if (ReferenceEquals(Ties_Unique[IndexUnique], aTie_Rebar)) Ties_Unique[IndexUnique] = (Tie_Rebar_rectangular)aTie_Rebar.Clone();
                aTie_Rebar.Change_Rebar_ind(rebarIndex);
                // The lookup runs again with the new size, so the tie can join an existing equal
                // group or start its own.
                IndexUnique = Ties_Unique.IndexOf(aTie_Rebar);
                if (IndexUnique == -1)
                {
                    Ties_Unique.Add(aTie_Rebar);
                    Ties_Unique_flip.Add(Tie_Flip[indexTie]);
                    Ties_Unique_repeated.Add(1);
                }
                else
                {
                    Ties_Unique_repeated[IndexUnique]++;
                }

                Tie_volum += aTie_Rebar.Vol;
            }
            // The registered piece is changed too, so the registry reflects the new bar size.
            Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[indexRebar].Change_Rebar_ind(rebarIndex);
        }

        /// <summary>
        /// Same steps as Change_Tie_rebar for hooks, without a flip to record for a new group.
        /// </summary>
        public void Change_Hook_rebar(int indexHook, int rebarIndex)
        {
            int indexRebar = Hook_ind[indexHook];
            Hook_Rebar_ aHook_Rebar = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[indexRebar];
            int IndexUnique = Hook_Unique.IndexOf(aHook_Rebar);
            Hook_volum -= Hook_Unique[IndexUnique].Vol;
            if (Hook_Unique_repeated[IndexUnique] == 1)
            {
                Hook_Unique[IndexUnique].Change_Rebar_ind(rebarIndex);
                Hook_volum += Hook_Unique[IndexUnique].Vol; ;
            }
            else
            {
                Hook_Unique_repeated[IndexUnique]--;
                if (ReferenceEquals(Hook_Unique[IndexUnique], aHook_Rebar)) Hook_Unique[IndexUnique] = (Hook_Rebar_)aHook_Rebar.Clone();
                aHook_Rebar.Change_Rebar_ind(rebarIndex);
                IndexUnique = Hook_Unique.IndexOf(aHook_Rebar);
                if (IndexUnique == -1)
                {
                    Hook_Unique.Add(aHook_Rebar);
                    Hook_Unique_repeated.Add(1);
                }
                else
                {
                    Hook_Unique_repeated[IndexUnique]++;
                }

                Hook_volum += aHook_Rebar.Vol;
            }

            Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[indexRebar].Change_Rebar_ind(rebarIndex);
        }

        /// <summary>
        /// Largest configured diameter among the corner bars; an empty list gives 0.
        /// </summary>
        public double Get_corner_Maxdiam()
        {
            double dia = 0;
            foreach (var i in Corner_bar_ind)
            {
                dia = Math.Max(dia, Detailing.configuration.rebars[i].Diam);
            }
            return dia;
        }

        /// <summary>
        /// Same as Get_corner_Maxdiam over the edge bar indices.
        /// </summary>
        public double Get_Edge_Maxdiam()
        {
            double dia = 0;
            foreach (var i in Edge_bar_ind)
            {
                dia = Math.Max(dia, Detailing.configuration.rebars[i].Diam);
            }
            return dia;
        }

        /// <summary>
        /// Always deletes index 0, so each call sees indices already shifted by the previous
        /// removal, and the loop ends when Hook_ind is empty.
        /// </summary>
        public void Delete_all_Hook()
        {
            while (Hook_ind.Count > 0)
            {
                Delete_Hook(0);
            }
        }

        public void Delete_all_Ties()
        {
            while (Tie_ind.Count > 0)
            {
                Delete_Tie(0);
            }
        }

        /// <summary>
        /// == on List compares references. The result is true only when both objects hold the very
        /// same list instances, as a Clone of this object does, not when the lists merely have
        /// equal contents.
        /// </summary>
        public bool Equals(Poly_Rebar poly)
        {
            return this.Edge_barpos == poly.Edge_barpos &&
                   this.Edge_bar_ind == poly.Edge_bar_ind &&
                   this.Edge_bar_number == poly.Edge_bar_number &&
                   this.Corner_barpos == poly.Corner_barpos &&
                   this.Corner_bar_ind == poly.Corner_bar_ind &&
                   this.Tie_Flip == poly.Tie_Flip &&
                   this.Tie_Angle == poly.Tie_Angle &&
                   this.Tie_ind == poly.Tie_ind &&
                   this.Tie_pos == poly.Tie_pos &&
                   this.Hook_ind == poly.Hook_ind &&
                   this.Hook_Pos == poly.Hook_Pos &&
                   this.Hook_flip == poly.Hook_flip &&
                   this.Hook_Angle== poly.Hook_Angle;
        }

        /// <summary>
        /// MemberwiseClone is shallow: the copy shares every list with the original, so adding or
        /// removing bars through one changes the other.
        /// </summary>
        public object Clone()
        {
            return MemberwiseClone();
        }
    }
}
