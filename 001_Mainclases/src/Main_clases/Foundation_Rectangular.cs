/*
 * Manages the longitudinal bars of one rectangular foundation, including placing them, moving
 * them, deleting them and totalling their steel volume. Each bar's geometry lives in the shared
 * pool Data_Static.rebars_Pieces.long_Rebar_s. This class keeps only the pool index plus per-bar
 * lists for side, line, flip, position and angle. All of these lists must stay aligned by
 * position. Create_Long_Rebar appends to every list and snaps bar ends near a face to the cover
 * line. Move and Delete_Long_Rebar edit the lists. Update_Long_Rebar rebuilds face-anchored bars
 * from the stored position and line, then recomputes volumes.
 */
using static Main_clases.Detailing;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using UnityEngine;

namespace Main_clases
{
    /// <summary>
    /// Rectangular foundation class
    /// </summary>
    [System.Serializable]
    public class Foundation_Rectangular
    {
        /// <summary>
        /// Half-extents, judging by the snapping code, which puts the faces at -Dim_X and +Dim_X
        /// (or ±Dim_Y) about the local origin.
        /// </summary>
        public double Dim_X;
        public double Dim_Y;
        public double Dim_Z;

        public string Section_name;
        public Points Section_pos;
        public List<Points> Section_shape = new List<Points>();

        /// <summary>
        /// Concrete cover, 0.07 in model units. It is subtracted from a face coordinate to get the
        /// first bar position.
        /// </summary>
        public double cover = 70e-3;

        public double Spacing_Top_X;
        public double Spacing_Top_Y;
        public double Spacing_Bot_X;
        public double Spacing_Bot_Y;
        public int Bar_Number_Top_X;
        public int Bar_Number_Top_Y;
        public int Bar_Number_Bot_X;
        public int Bar_Number_Bot_Y;
        public int L_Corner;
        public int R_Corner;

        /// <summary>
        /// Index of each bar in the shared long-rebar pool. Every list from here to Long_Rebar_Dir
        /// holds one entry per bar at the same position.
        /// </summary>
        public List<int> Long_Rebar_ind = new List<int>();
        /// <summary>
        /// 0 means anchored at a face with angle &gt;= 0, and 2 means anchored with a negative
        /// angle. 1 and 3 are the same two cases for a bar touching neither face. Move treats 0 and
        /// 1 as growing upward.
        /// </summary>
        public List<int> Long_Rebar_flip = new List<int>();
        public List<int> Long_Rebar_Dir = new List<int>();
        public List<Points> Long_Rebar_Pos = new List<Points>();
        public List<double> Long_Rebar_Angle = new List<double>();
        /// <summary>
        /// Offset count from the base line, in steps of Parameters.beam_Adicional_rebar_offset.
        /// Move never takes it below 0.
        /// </summary>
        public List<int> Long_Rebar_Line = new List<int>();
        /// <summary>
        /// Rank of the bar among the bars anchored at the left face, which also pushes its end
        /// inward by that many offsets. The value is -1 when the bar does not reach the face.
        /// Long_rebar_R_side works the same way for the right face.
        /// </summary>
        public List<int> Long_rebar_L_side = new List<int>();
        public List<int> Long_rebar_R_side = new List<int>();
        public List<Long_Rebar_> long_Rebars = new List<Long_Rebar_>();
        public List<string> Long_rebar_Warning = new List<string>();

        public double Conc_Vol;

        public bool Hook_ADC;
        
        /// <summary>
        /// Decimal places used when comparing end coordinates with the one-third thresholds.
        /// </summary>
        int round = 5;


        /// <summary>
        /// Steel volume per bar type. Vol_LongRebar[k] is the sum of Vol * Number_pieces over this
        /// foundation's bars whose Rebar_ind equals Vol_LongRebar_ind[k].
        /// </summary>
        public List<int> Vol_LongRebar_ind = new List<int>();
        public List<double> Vol_LongRebar = new List<double>();
        public List<int> Vol_TieRebar_ind = new List<int>();
        public List<double> Vol_TieRebar = new List<double>();



        public Foundation_Rectangular()
        {

        }

        /// <summary>
        /// Rebuilds the volume totals from the pooled pieces without changing any geometry. A bar
        /// type seen for the first time gets a new entry, and a repeated type adds to its existing
        /// entry.
        /// </summary>
        public void Create_automatic_Long_Rebars(int bar_ind, double dist1, double dist2 )
        {
            Vol_LongRebar_ind = new List<int>();
            Vol_LongRebar = new List<double>();

            Vol_TieRebar_ind = new List<int>();
            Vol_TieRebar = new List<double>();

            for (int i = 0; i < Long_Rebar_ind.Count; i++)
            {
                int ind_bar = Vol_LongRebar_ind.IndexOf(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind);
                if (ind_bar == -1)
                {
                    Vol_LongRebar_ind.Add(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind);
                    Vol_LongRebar.Add(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces);
                }
                else
                {
                    Vol_LongRebar[ind_bar] += Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces;
                }

            }

        }
        public void Update()
        {
            Update_Long_Rebar();
        }

        /// <summary>
        /// For each bar, picks the X or Y extent from Long_Rebar_Dir, then rebuilds only bars
        /// anchored at a face. Such a bar is re-centred on Long_Rebar_Pos with its Long1 length,
        /// and any end in the outer third is snapped back to the cover line. Volume totals are
        /// recomputed at the end.
        /// </summary>
        public void Update_Long_Rebar()
        {
            Vol_LongRebar_ind = new List<int>();
            Vol_LongRebar = new List<double>();

            Vol_TieRebar_ind = new List<int>();
            Vol_TieRebar = new List<double>();

            for (int i = 0; i < Long_Rebar_ind.Count; i++)
            {

                double ps_L_side = 0;
                double p1_cover_L = 0;
                double ps_R_side = 0;
                double p2_cover_R = 0;
                switch (Long_Rebar_Dir[i])
                {
                    case 0:
                        // An end counts as anchored at the left face when it lies at or beyond one
                        // third of the extent from the centre.
                        ps_L_side = -Dim_X / 3;
                        p1_cover_L = -Dim_X;
                        ps_R_side = Dim_X / 3;
                        p2_cover_R = Dim_X;
                        break;
                    case 1:
                        ps_L_side = -Dim_Y / 3;
                        p1_cover_L = -Dim_Y;
                        ps_R_side = Dim_Y / 3;
                        p2_cover_R = Dim_Y;
                        break;
                }
                // Bars touching neither face keep their pooled piece and only take part in the
                // volume sum.
                if ((Long_rebar_L_side[i] != -1 || Long_rebar_R_side[i] != -1))
                {
                    double dist_offset = Parameters.beam_Adicional_rebar_offset;
                    int dir_L_R_SCalc = 1;
                    //Rebar long
                    Points p1 = new Points(Long_Rebar_Pos[i].PsX - Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2 , Long_Rebar_Pos[i].PsY); ;
                    Points p2 = new Points(Long_Rebar_Pos[i].PsX + Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long1 / 2, Long_Rebar_Pos[i].PsY);

                   
                    Points delta = new Points(0, 0);
                    int bar_ind = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
                    double angle1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle1;
                    double angle2 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle2;
                    int ind_line = 0;
                    if (Long_Rebar_flip[i] == 2)
                    {
                        dir_L_R_SCalc = -dir_L_R_SCalc;
                    }


                    if (Math.Round(p1.PsX, round) <= ps_L_side)
                    {
                        for (int i1 = 0; i1 < i; i1++)
                        {
                            if (Long_Rebar_flip[i1] == Long_Rebar_flip[i] && Long_rebar_L_side[i1] != -1)
                            {
                                ind_line++;
                            }
                        }
                        ind_line -= Long_Rebar_Line[i];
                        Points p1old = p1;
                        p1 = new Points(p1_cover_L + cover + dist_offset * (Long_Rebar_Line[i] + Long_rebar_L_side[i]), p1.PsY);
                        double p2_new_Y = p1.PsY;
                        // Half the end shift moves the midpoint. In the example, a -0.03 shift at
                        // the left and +0.03 at the right leave the position unchanged.
                        delta = (p1 - p1old) / 2;
                    }

                    if (Math.Round(p2.PsX, round) >= ps_R_side)
                    {
                        for (int i1 = 0; i1 < i; i1++)
                        {
                            if (Long_Rebar_flip[i1] == Long_Rebar_flip[i] && Long_rebar_R_side[i1] != -1)
                            {
                                ind_line++;
                            }
                        }
                        ind_line -= Long_Rebar_Line[i];
                        Points p2old = p2;
                        p2 = new Points(p2_cover_R - cover - dist_offset * (Long_Rebar_Line[i] + Long_rebar_R_side[i]), p2.PsY);
                        double p2_new_Y = p2.PsY;
                        delta = (p2 - p2old) / 2 + delta;
                    }





                    // The pooled piece is replaced rather than edited. Its bar type, piece count
                    // and absolute hook angles are kept.
                    Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = new Long_Rebar_(p1, p2, bar_ind, Math.Abs(angle1), Math.Abs(angle2), true, Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces);

                    // Keeps the stored position on the new midpoint so the next rebuild starts
                    // from it.
                    Long_Rebar_Pos[i] += delta;
                }

                int index_l_bar = Vol_LongRebar_ind.IndexOf(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind);
                if (index_l_bar == -1)
                {
                    Vol_LongRebar_ind.Add(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind);
                    Vol_LongRebar.Add(Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces);
                }
                else
                {
                    Vol_LongRebar[index_l_bar] =  Vol_LongRebar[index_l_bar] + Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Vol * Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces;

                }


            }

        }
        /// <summary>
        /// Places a new bar between p1 and p2 and registers it. The direction is always 0, so X
        /// extents are used. An end in the outer third is anchored to the face and takes the next
        /// left or right corner rank. The bar's line is the count of earlier anchored bars with the
        /// same angle sign; a bar reaching neither face uses the line argument instead. The sign of
        /// angle decides which way the line offset moves the bar in Y.
        /// </summary>
        public void Create_Long_Rebar( Points p1, Points p2, int bar_ind , double angle, bool samedir, int line, int bars_number)
        {
            //dir es la direccion longitudinal
            int dir = 0;
            double dist_offset = Parameters.beam_Adicional_rebar_offset;
            int dir_flip =-1;
            int corner_state_L = 0;
            int corner_state_R = 0;
            double ps_L_side = 0;
            double p1_cover_L = 0;
            double ps_R_side = 0;
            double p2_cover_R = 0;
            switch (dir)
            {
                case 0:
                    ps_L_side = -Dim_X / 3;
                    p1_cover_L = -Dim_X;
                    ps_R_side = Dim_X / 3;
                    p2_cover_R = Dim_X;
                    break;
                case 1:
                    ps_L_side = -Dim_Y / 3;
                    p1_cover_L = -Dim_Y;
                    ps_R_side = Dim_Y / 3;
                    p2_cover_R = Dim_Y;
                    break;
            }
            int ind_line = 0;
            // Orders the ends so that p1 is the left one, because the left and right tests below
            // assume this.
            if (Math.Round(p1.PsX, round) > Math.Round( p2.PsX, round))
            {
                Points p1_d = p1;
                p1 = p2;
                p2 = p1_d;
            }
           
            if (Math.Round( p1.PsX, round) <= ps_L_side)
            {
                bool first_voladizo = false;
                // The first bar of all, spanning both outer thirds, starts its left rank at 1.
                if (Long_rebar_L_side.Count == 0)
                {
                    if (Math.Round(p2.PsX, round) >= ps_R_side)
                    {
                        L_Corner = 1;
                    }
                   
                }
                else if (Long_rebar_L_side.Min() == 1)
                {
                    first_voladizo = true;
                    L_Corner = 0;
                }
                    if (angle >= 0)
                {
                    ind_line = 0;
                    for (int i = 0; i < Long_Rebar_ind.Count; i++)
                    {
                        if (Long_Rebar_flip[i] == (int)0 && Long_rebar_L_side[i] != -1)
                        {
                            ind_line++;
                        }
                    }
                    dir_flip = 0;
                }
                else
                {
                    ind_line = 0;
                    for (int i = 0; i < Long_Rebar_ind.Count; i++)
                    {
                        if (Long_Rebar_flip[i] == (int)2 && Long_rebar_L_side[i] != -1)
                        {
                            ind_line++;
                        }
                    }
                    dir_flip =2;
                }
                
                // The rank is read before the counter increments. For example, with L_Corner 0 the
                // new bar gets rank 0 and L_Corner becomes 1.
                corner_state_L = L_Corner;
                if (first_voladizo)
                {
                    L_Corner = 1;
                }
                L_Corner++;

            }
            else
            {
                corner_state_L = -1;
            }

            if (Math.Round( p2.PsX, round) >= ps_R_side)
            {
                if (angle >= 0)
                {
                    ind_line = 0;
                    for (int i = 0; i < Long_Rebar_ind.Count; i++)
                    {
                        if (Long_Rebar_flip[i] == (int)0 && Long_rebar_R_side[i] != -1)
                        {
                            ind_line++;
                        }
                    }
                    dir_flip = 0;
                }
                else
                {
                    ind_line = 0;
                    for (int i = 0; i < Long_Rebar_ind.Count; i++)
                    {
                        if (Long_Rebar_flip[i] == (int)2 && Long_rebar_R_side[i] != -1)
                        {
                            ind_line++;
                        }
                    }
                    dir_flip = 2;
                }
                
                corner_state_R = R_Corner;
                R_Corner++;
            }
            else
            {
                corner_state_R = -1;
            }
            // Neither end reached a face, so the bar is free: it takes the caller's line and flip
            // code 1 or 3.
            if (dir_flip == -1)
            {
                ind_line = line;
                if (angle >= 0 )
                {
                    dir_flip = 1;
                }
                else
                {
                    dir_flip = 3;
                }
                
            }

            if (Math.Round(p1.PsX, round) <= ps_L_side)
            {
                if (angle >= 0) {
                p1 = new Points(p1_cover_L + cover + dist_offset*(ind_line+corner_state_L), dist_offset * ind_line + p1.PsY);
                }
                else
                {
                    p1 = new Points(p1_cover_L + cover + dist_offset * (ind_line + corner_state_L), -dist_offset * ind_line + p1.PsY);
                }
            }
            else
            {
                p1 = p1 + new Points(0, (angle >= 0 ? 1 : -1) *dist_offset * ind_line);

            }


            if (Math.Round(p2.PsX, round) >= ps_R_side)
            {
                if (angle >= 0) { 
                    p2 = new Points(p2_cover_R - cover -dist_offset*(ind_line+corner_state_R), dist_offset * ind_line + p2.PsY);
                }
                else
                {
                    p2 = new Points(p2_cover_R - cover - dist_offset * (ind_line + corner_state_R), -dist_offset * ind_line + p2.PsY);
                }
            }
            else
            {
                p2 = p2 + new Points(0, (angle >= 0 ? 1 : -1) * dist_offset * ind_line);

            }

            double hook_Angle = 0;
            if (Hook_ADC == true)
            {
                hook_Angle = angle;
            }
            // Anchored ends get a 90 hook. Free ends get the absolute angle when Hook_ADC is set,
            // and 0 otherwise. A negative angle swaps which end carries which hook.
            double angle_Start = corner_state_L == -1 ?  Math.Abs(hook_Angle) : 90;
            double angle_End = corner_state_R == -1 ?  Math.Abs(hook_Angle) : 90;
            if (angle < 0)
            {
                var angleinit = angle_Start;
                angle_Start = angle_End;
                angle_End = angleinit;
            }
            Long_Rebar_ long_Rebar = new Long_Rebar_(p1, p2, bar_ind, angle_Start, angle_End 
                , true, bars_number);
            // The pool returns the new piece's index. The parallel lists are then appended in step
            // so that they stay aligned.
            Long_Rebar_ind.Add( Data_Static.rebars_Pieces.Add_Long_Rebar_(long_Rebar));
            Points new_pos = (p1 + p2) / 2;
            double new_angle = Geometrycs.Get_Angle(p2 - p1);
            Long_rebar_L_side.Add(corner_state_L);
            Long_rebar_R_side.Add(corner_state_R);
            Long_Rebar_flip.Add(dir_flip);
            Long_Rebar_Pos.Add(new_pos);
            Long_Rebar_Angle.Add(new_angle);
            Long_Rebar_Line.Add(ind_line);
            Long_Rebar_Dir.Add(dir);
        }

        /// <summary>
        /// Shifts a bar one offset in Y. Line counts away from the base on the bar's own side, so
        /// for flips 2 and 3 moving up lowers Line. Only Line and the stored position change; the
        /// pooled piece is rebuilt later by Update_Long_Rebar for anchored bars.
        /// </summary>
        public void Move(bool up, int ind)
        {
            double dist_offset = Parameters.beam_Adicional_rebar_offset;
            if (up)
            {
                if (Long_Rebar_flip[ind] == (int)0 || Long_Rebar_flip[ind] == (int)1)
                {
                    Long_Rebar_Line[ind]++;
                    Long_Rebar_Pos[ind] += new Points(0, dist_offset);
                }
                else if (Long_Rebar_Line[ind] > 0)
                {
                    Long_Rebar_Line[ind]--;
                    Long_Rebar_Pos[ind] += new Points(0, dist_offset);
                }
            }
            else
            {
                if (Long_Rebar_flip[ind] == (int)0 || Long_Rebar_flip[ind] == (int)1)
                {
                    if (Long_Rebar_Line[ind] > 0)
                    {
                        Long_Rebar_Line[ind]--;
                        Long_Rebar_Pos[ind] += new Points(0, -dist_offset);
                    }
                }
                else
                {
                    Long_Rebar_Line[ind]++;
                    Long_Rebar_Pos[ind] += new Points(0, -dist_offset);
                }
            }

        }

        public double GetRebarLength(int i)
        {
            return Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Long;
        }
        /// <summary>
        /// Replaces the pooled piece with the given ends while keeping its type, piece count and
        /// absolute angles. Only the X of the stored position follows the new midpoint; Y is kept.
        /// </summary>
        public void Move(Points p1, Points p2, int i)
        {
            Points delta = new Points(0, 0);
            int bar_ind = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Rebar_ind;
            double angle1 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle1;
            double angle2 = Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Angle2;


            Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]] = new Long_Rebar_(p1, p2, bar_ind
                , Math.Abs(angle1), Math.Abs(angle2), true, Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[i]].Number_pieces);

            Long_Rebar_Pos[i] = new Points((p1 + p2).PsX / 2, Long_Rebar_Pos[i].PsY);
        }
        public void Delete_Long_Rebar(int ind)
        {

            // The pooled slot is kept with zero pieces, so pool indices held by other bars stay
            // valid and this piece adds no volume.
            Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_ind[ind]].Number_pieces = 0;
            Long_Rebar_ind.RemoveAt(ind);
            Long_Rebar_flip.RemoveAt(ind);
            Long_Rebar_Pos.RemoveAt(ind);
            Long_Rebar_Angle.RemoveAt(ind);
            Long_Rebar_Line.RemoveAt(ind);

            if ( Long_rebar_L_side.Max() > 0)
            {
                if (Long_rebar_L_side[ind] != -1)
                {

                    // Shifts down every left rank from the deleted one upward. Example: ranks
                    // [0,1,2] with bar 1 deleted become [0,0,1], L_Corner becomes 2, and RemoveAt
                    // then leaves [0,1].
                    for (int i = Long_rebar_L_side[ind]; i <= Long_rebar_L_side.Max(); i++)
                    {
                        int index = Long_rebar_L_side.IndexOf(i);
                        Long_rebar_L_side[index] = Long_rebar_L_side[index] - 1;
                    }
                    L_Corner = Long_rebar_L_side.Max() + 1;
                }
            }
            else
            {
                // With no rank above 0, the counter is set one past the highest remaining rank, or
                // to 0 if none remain.
                L_Corner = Long_rebar_L_side.Where((s, k) => k != ind).DefaultIfEmpty(-1).Max() + 1;
            }
            if (Long_rebar_R_side.Max() > 0)
            {
                if (Long_rebar_R_side[ind] != -1)
                {
                    for (int i = Long_rebar_R_side[ind]; i <= Long_rebar_R_side.Max(); i++)
                    {
                        int index = Long_rebar_R_side.IndexOf(i);
                        Long_rebar_R_side[index] = Long_rebar_R_side[index] - 1;
                    }
                    R_Corner = Long_rebar_R_side.Max() + 1;
                }
            }
            else
            {
                R_Corner = Long_rebar_R_side.Where((s, k) => k != ind).DefaultIfEmpty(-1).Max() + 1;
            }
            
            // The side lists are removed last because the renumbering above still reads them at
            // ind.
            Long_rebar_L_side.RemoveAt(ind);
            Long_rebar_R_side.RemoveAt(ind);

        }



    }


}
