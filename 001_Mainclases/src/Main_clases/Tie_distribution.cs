/*
 * Lays out ties along a column or beam in three zones: an I-end zone of length Long_I at spacing
 * S1, a central zone of length Long_C at S2, and a J-end zone of length Long_J at S3. Start_type
 * copies display switches and limits for the element kind from Parameters. Set_start derives
 * default spacings and zone lengths from the geometry inputs, stores them in the Start_ fields and
 * copies them into the working fields. TripleLine turns the working values into sorted tie
 * positions and per-zone counts and then calls UpdateText to build the three labels. Lenght and
 * the geometry inputs must be set before Set_start.
 */
using System;
using Main_clases;
using System.Collections.Generic;
using Newtonsoft.Json;
using static Main_clases.Detailing;

namespace Main_clases
{
    [Serializable()]
    public class Tie_distribution
    {

        /// <summary>
        /// Display switches read by UpdateText: show the count, show the spacing, and append the
        /// length placeholder.
        /// </summary>
        public bool View_tie_quantity = true;
        public bool View_tie_space = true;
        public bool Dimencion_length = true;
        /// <summary>
        /// Defaults restored by Tie_dist_default. If all five are still 0 when TripleLine runs with
        /// a non-zero spacing, it first captures the current working values into them.
        /// </summary>
        public double Start_S1 = 0;
        public double Start_S2 = 0;
        public double Start_S3 = 0;
        public double Start_Long_I = 0;
        public double Start_Long_J = 0;
        public double S1 = 0;
        public double S2 = 0;
        public double S3 = 0;
        /// <summary>
        /// Tie counts set by TripleLine for the I-end, central and J-end zones. Get_numer_ties and
        /// Frame.Get_Tie_Vol add them together.
        /// </summary>
        public int quantity1;
        public int quantity2;
        public int quantity3;
        public string Text1;
        public string Text2;
        public string Text3;
        public double Long_I;
        public double Long_C = 0;
        public double Long_J;

        public int index1 = 0; //cosas no importantes
        public int index2 = 0;  //cosas no importantes
        public int index3 = 0;  //cosas no importantes
        /// <summary>
        /// Positions in Detailing.configuration.rebars of each zone's tie bar. UpdateText and
        /// Set_start index that list directly, so each must be a valid position.
        /// </summary>
        public int ind_tie1 = 0;
        public int ind_tie2 = 0;
        public int ind_tie3 = 0;
        /// <summary>
        /// MaxElDim, EDepth, MaxLongDiam, LoB and LoT are read only by Set_start. Lenght is written
        /// by TripleLine and also read by Set_start for columns.
        /// </summary>
        public double MaxElDim;
        public double Lenght;
        public double MinLong = 0;
        public double EDepth;
        public double MaxLongDiam;
        public double Maxspacing;
        public double LoB = 0;
        public double LoT = 0;
        /// <summary>
        /// Chooses column or beam values in Start_type, TripleLine and Set_start.
        /// </summary>
        public bool Column = false;
        /// <summary>
        /// Must run after Column is set. Each constructor that sets Column calls it afterwards. The
        /// parameterless constructor does not, so Maxspacing and MinLong stay 0 there until it is
        /// called.
        /// </summary>
        public void Start_type()
        {
            if (Column == true)
            {
                View_tie_quantity = Parameters.column_View_tie_quantity;
                View_tie_space = Parameters.column_View_tie_space;
                Dimencion_length = Parameters.column_View_dimencion_length;
                Maxspacing = Parameters.max_tie_spacing_col;
                MinLong = Parameters.min_l0;
            }
            else
            {
                View_tie_quantity = Parameters.beam_View_tie_quantity;
                View_tie_space = Parameters.beam_View_tie_space;
                Dimencion_length = Parameters.beam_dimencion_length;
                Maxspacing = Parameters.max_spacing_ties_beam;
                MinLong = Parameters.first_tie_beam;

            }
        }
        public List<double> Tie_Pos = new List<double> { };
        int round = 3;
        public Tie_distribution() { }
        public Tie_distribution(bool type)
        {
            Column = type;
            Start_type();
        }
        /// <summary>
        /// A type of 0 marks a column, and any other value leaves a beam. l1 and l3 become the end
        /// zone lengths; TripleLine works out the central length later.
        /// </summary>
        public Tie_distribution(int type, double s1, double s2, double s3, double l1, double l3,int ind_t1, int ind_t2, int ind_t3)
        {
            S1 = s1;
            S2 = s2;
            S3 = s3;
            Long_I = l1;
            Long_J = l3;
            if (type == 0)
            {
                Column = true;
            }
            ind_tie1 = ind_t1;
            ind_tie2 = ind_t2;
            ind_tie3 = ind_t3;
            Start_type();
        }
        public Tie_distribution(bool column, int ind_t1, int ind_t2, int ind_t3)
        {
            Column = column;
            Start_type();
            ind_tie1 = ind_t1;
            ind_tie2 = ind_t2;
            ind_tie3 = ind_t3;

        }
        /// <summary>
        /// longR is the element length. The two distances place the first tie from the left end and
        /// from the right end. change_spaces lets the Parameters caps or fixed spacings replace the
        /// working spacings.
        /// </summary>
        public void TripleLine(double longR, double distPrimerTie_left, double distPrimertie_Right, bool change_spaces)
        {
            Lenght = Math.Round(longR, 3);
            // With all three spacings at 0, only Lenght is updated; positions, counts and labels
            // keep their previous values.
            if (S1 == 0 && S2 == 0 && S3 == 0)
            {
                return;
            }
            if (Start_Long_I == 0 && Start_Long_J == 0 && Start_S1 == 0 && Start_S2 == 0 && Start_S3 == 0)
            {
                Start_Long_I = Long_I;
                Start_Long_J = Long_J;
                Start_S1 = S1;
                Start_S2 = S2;
                Start_S3 = S3;
            }

            // Works on local copies, so the fields change only after the whole layout is built.
            double s_1 = S1;
            double s_2 = S2;
            double s_3 = S3;
            double long_i = Long_I;
            double long_j = Long_J;


            if (Column) {
                if (change_spaces)
                {
                    // The cap applies first, and an active Ignore switch then overrides with the
                    // fixed spacings, so the fixed values win when both are on. Example: S1 0.15
                    // with column_S0 0.10 gives 0.10.
                    if (Parameters.Column_use_tie_spacing)
                    {
                        if (s_1 > Parameters.column_S0) { s_1 = Parameters.column_S0; }
                        if (s_2 > Parameters.column_S1) { s_2 = Parameters.column_S1; }
                        if (s_3 > Parameters.column_S0) { s_3 = Parameters.column_S0; }
                    }
                    if (Parameters.Column_Ignore_desing_results)
                    {
                        s_1 = Parameters.column_S0;
                        s_2 = Parameters.column_S1;
                        s_3 = Parameters.column_S0;
                    }                
                }
            } else {
                if (change_spaces)
                {
                    if (Parameters.Beam_use_tie_spacing)
                    {
                        if (s_1 > Parameters.beam_S0) { s_1 = Parameters.beam_S0; }
                        if (s_2 > Parameters.beam_S1) { s_2 = Parameters.beam_S1; }
                        if (s_3 > Parameters.beam_S0) { s_3 = Parameters.beam_S0; }
                    }
                    if (Parameters.Beam_Ignore_desing_results)
                    {
                        s_1 = Parameters.beam_S0;
                        s_2 = Parameters.beam_S1;
                        s_3 = Parameters.beam_S0;
                    }
                }
            }

            // Equal spacings and the same bar in all three zones collapse the layout into one
            // zone, which the zero-length branch below handles.
            if (s_1 == s_2 && s_2 == s_3 && ind_tie1 == ind_tie2 && ind_tie2 == ind_tie3)
            {
                long_i = 0;
                long_j = 0;
            }


            // Example: Lenght 3.0 with end zones of 0.8 each leaves a central length of 1.4.
            double long_c = Math.Round((Lenght-long_i- long_j),3);
            // When the end zones meet or overlap and both ends match, the whole length becomes one
            // zone using the I-end bar. Otherwise the length is split equally between the two end
            // zones and the central zone is dropped.
            if (long_c <= 0)
            {
                

                if (s_1 == s_3 && ind_tie1 == ind_tie3)
                {
                    long_c = Lenght;

                    ind_tie2 = ind_tie1;
                    long_i = 0;
                    long_j = 0;
                    s_2 = s_1;
                }
                else
                {
                    long_i = long_j = Lenght/2;
                    long_c = 0;
                }
            }
            
            



            List<double> tie_pos = new List<double>();


            int quantity = 0;
            double Iend=0;
            double Jend=0;
            List<int> quantity_trip = new List<int>();

            // One zone: only the two end ties are placed here, and both end-zone counts are 0. The
            // two ties are added to the central count near the end of the method.
            if (long_j==0 && long_i == 0)
            {
                s_2 = s_1;
                tie_pos.Add(distPrimerTie_left);
                tie_pos.Add(Lenght - distPrimertie_Right);
                Iend = distPrimerTie_left;
                Jend = distPrimertie_Right;
                long_c = Lenght;

                quantity_trip.Add(quantity);
                quantity_trip.Add(quantity);
            }
            else
            {
                //para primer sector
                for (double end = distPrimerTie_left; Math.Round(end, 3) < long_i; end += s_1)
                {
                    Iend = Math.Round(end, 3);
                    tie_pos.Add(Iend);
                    quantity++;
                    // With a spacing that is not positive, end would never advance, so the loop
                    // stops after one tie.
                    if (s_1 <= 0) { break; }
                }
                quantity_trip.Add(quantity);
                quantity = 0;

                // para tercer sector
                for (double end = distPrimertie_Right; Math.Round(end, 3) <long_j; end += s_3)
                {
                    Jend = Math.Round(end, 3);
                    tie_pos.Add(Lenght - Jend);
                    quantity++;
                    if (s_3 <= 0) { break; }
                }
                quantity_trip.Add(quantity);
                quantity = 0;
            }

            

            

            //para el sector central


            double Long_space = Math.Round(Lenght - Iend - Jend, 3);
            // Long_space is the gap between the last I-end tie and the last J-end tie.
            // quantity_space is the number of s_2 spacings that fit in it, minus one.
            double quantity_space;
            // With no central zone, one extra tie goes at the middle of the gap when the gap is
            // wider than the larger end spacing. It is counted in the I-end zone when it falls
            // before long_i, otherwise in the J-end zone.
            if (long_c == 0)
            {
                if (Long_space > Math.Max(s_1, s_3)) {
                    Iend += Long_space / 2;
                    tie_pos.Add(Iend);

                    if (Iend < long_i)
                    {
                        quantity_trip[0]++;
                    }
                    else
                    {
                        quantity_trip[1]++;
                    }

                }
                quantity_space = 0;
            }
            else
            {
                // (quantity_space + 1 - Math.Floor(quantity_space)) * s_2 equals the gap left
                // after Math.Floor(quantity_space) central spacings. Example: Long_space 1.45 and
                // s_2 0.2 give quantity_space 6.25 and a remainder of 0.25.
                quantity_space = Math.Round(Long_space / s_2 - 1, 3);
                // When the remainder is no larger than the smaller end spacing, the first central
                // tie moves forward by the mean of the remainder and that spacing. The next branch
                // moves it by half the remainder when only that half fits.
                if (Math.Round((quantity_space + 1 - Math.Floor(quantity_space)) * s_2, 3) <= Math.Min(s_1, s_3))
                {
                    Iend = Math.Round(Iend + ((quantity_space + 1 - Math.Floor(quantity_space)) * s_2 + Math.Min(s_1, s_3)) / 2, 3);
                }
                else if (Math.Round((quantity_space + 1 - Math.Floor(quantity_space)) * s_2 / 2, 3) <= Math.Min(s_1, s_3))
                {
                    Iend = Math.Round(Iend + (quantity_space + 1 - Math.Floor(quantity_space)) * s_2 / 2, 3);
                }

                else
                {
                    // When even half the remainder is too wide, one tie goes one s_1 past the last
                    // I-end tie, and the count is recomputed for the shorter gap. With one spacing
                    // or less left, at most one more tie goes midway, and the loop start moves to
                    // s_3 before the J end.
                    Iend = Math.Round(Iend + s_1, 3);
                    tie_pos.Add(Iend);
                    quantity++;
                    quantity_space = Math.Round((Lenght - Iend - Jend) / s_2 - 1, 3);
                    if (quantity_space > 1)
                    {
                        Iend = Math.Round(Iend + (quantity_space + 1 - Math.Floor(quantity_space)) * s_2 / 2, 3);
                    }
                    else
                    {
                        if (Iend + s_2 >= (Lenght - Jend - s_3))
                        {
                            Iend = Math.Round(Lenght - Jend - s_3, 3);
                        }
                        else
                        {
                            Iend = Math.Round(Iend + (Lenght - Iend - Jend - s_3) / 2, 3);
                            tie_pos.Add(Iend);
                            quantity++;
                            Iend = Math.Round(Lenght - Jend - s_3, 3);
                        }
                        quantity_space = 0;
                    }

                    // A whole quantity_space is raised by one, which gives the inclusive loop
                    // below one more pass.
                    if (quantity_space == Math.Floor(quantity_space))
                    {
                        quantity_space++;
                    }
                }

            }


            // Places central ties every s_2 from Iend, for at most Math.Floor(quantity_space) + 1
            // passes. Any position not short of Lenght - Jend is skipped, and quantity counts only
            // the ties placed, including any extra ones from the branch above.
            for (int positive = 0; positive <= quantity_space; positive++)
            {
                if (Iend < Lenght - Jend)
                {
                    tie_pos.Add(Iend);
                    //inicializo la siguiente posición (siguiente iteración)
                    Iend = Math.Round(Iend + s_2, 3);
                    quantity++;
                }
            }


            // Spacings are stored rounded to round (3) decimals.
            s_1 = Math.Round(s_1, round);
            s_2 = Math.Round(s_2, round);
            s_3 = Math.Round(s_3, round);
            Long_I = Math.Round(long_i, round);
            Long_C = Math.Round(long_c, round);
            Long_J = Math.Round(long_j, round);


            if (long_j == 0 && long_i == 0)
            {
                // One-zone case: the two end ties placed at the start are added to the central
                // count.
                quantity += 2;
            }

            quantity_trip.Add(quantity);

            S1 = s_1;
            S2 = s_2;
            S3 = s_3;

            // quantity_trip holds the I-end, J-end and central counts in that order, hence the
            // crossed indices.
            quantity1 = quantity_trip[0];
            quantity2 = quantity_trip[2];
            quantity3 = quantity_trip[1];

            Long_I = long_i;
            Long_C = long_c;
            Long_J = long_j;

            UpdateText();

            tie_pos.Sort();
            Tie_Pos = tie_pos;
        }

        /// <summary>
        /// Builds each label as an optional "(count) " prefix, then "ø" and the zone bar's Name,
        /// then "@" and the spacing converted by Units.ConvertShowUnits, then the "\X&lt;&gt;"
        /// suffix. It uses the stored counts and spacings, so call it again after changing them
        /// outside TripleLine.
        /// </summary>
        public void UpdateText()
        {
            string text1 = "";
            string text2 = "";
            string text3 = "";

            if (View_tie_quantity)
            {
                text1 = "(" + quantity1 + ") ø" + Detailing.configuration.rebars[ind_tie1].Name;
                text3 =         "(" + quantity3 + ") ø" + Detailing.configuration.rebars[ind_tie3].Name;
                text2 = "(" + quantity2 + ") ø" + Detailing.configuration.rebars[ind_tie2].Name;
            }
            else
            {
                text1 = "ø" + Detailing.configuration.rebars[ind_tie1].Name;
                text3 = "ø" + Detailing.configuration.rebars[ind_tie3].Name;
                text2 = "ø" + Detailing.configuration.rebars[ind_tie2].Name;
            }

            if (View_tie_space)
            {
                text1 += "@" + Units.ConvertShowUnits(0, S1, 3);
                text3 += "@" + Units.ConvertShowUnits(0, S3, 3);
                text2 += "@" + Units.ConvertShowUnits(0, S2, 3);
            }
            if (Dimencion_length)
            {
                text1 += "\\X<>";
                text3 += "\\X<>";
                text2 += "\\X<>";
            }

            Text1 = text1;
            Text2 = text2;
            Text3 = text3;
        }
        /// <summary>
        /// Recomputes the defaults with Set_start, which also resets the working values, and then
        /// keeps the smaller of each given spacing and its default. Example: 0.15 against a default
        /// of 0.10 keeps 0.10.
        /// </summary>
        public void set_spacing(double TieSpacing1, double TieSpacing2,double TieSpacing3)
        {
            Set_start();
            S1 = Math.Min(TieSpacing1, S1);
            S2 = Math.Min(TieSpacing2, S2);
            S3 = Math.Min(TieSpacing3, S3);
        }
        /// <summary>
        /// Restores the working spacings and end lengths and clears Tie_Pos. Long_C and the counts
        /// keep their values until TripleLine runs again.
        /// </summary>
        public void Tie_dist_default() {
            S1= Start_S1;
            S2= Start_S2;
            S3= Start_S3;
            Long_I= Start_Long_I;
            Long_J= Start_Long_J;
            Tie_Pos.Clear();
        }
        public void Set_start()
        {
            if (Column)
            {
                // Example: Lenght 3.0, LoB 0.4 and LoT 0.2 give Dist 0.4. Dist is then raised to
                // MaxElDim and afterwards to MinLong if either is larger.
                double Dist = (Lenght - LoB - LoT) / 6;
                if (Dist < MaxElDim)
                {
                    Dist = MaxElDim;
                }
                if (Dist < MinLong)
                {
                    Dist = MinLong;
                }

                Start_Long_I = LoB + Dist;
                Start_Long_J = LoT + Dist;

                // The central spacing is the smaller of six times MaxLongDiam and Maxspacing, and
                // the end spacings are further capped at MaxElDim / 4. Example: 0.02, 0.15 and 0.4
                // give 0.12 at the centre and 0.10 at the ends.
                Start_S1 = Math.Min(MaxLongDiam * 6, Maxspacing);
                Start_S2 = Start_S1;
                Start_S1 = Math.Min(Start_S1, MaxElDim / 4);
                Start_S3 = Start_S1;
            }
            else
            {

                // Both end zones get twice MaxElDim plus Parameters.first_tie_beam. Each end
                // spacing is the least of EDepth / 4, 8 × MaxLongDiam, Maxspacing and 24 × that
                // end's tie bar Diam. The central spacing is the smaller of EDepth / 2 and
                // Maxspacing.
                Double Startup = MaxElDim * 2 + Parameters.first_tie_beam;
                Start_Long_I = Startup;
                Start_Long_J = Startup;
                Start_S1 = Math.Min(EDepth / 4, Math.Min(MaxLongDiam * 8, Math.Min(Maxspacing, configuration.rebars[ind_tie1].Diam * 24)));
                Start_S2 = Math.Min(EDepth / 2, Maxspacing);
                Start_S3 = Math.Min(EDepth / 4, Math.Min(MaxLongDiam * 8, Math.Min(Maxspacing, configuration.rebars[ind_tie3].Diam * 24)));
            }
            // Copies the new defaults into the working fields and clears Tie_Pos.
            Tie_dist_default();

        }

        /// <summary>
        /// Total of the three zone counts from the last TripleLine.
        /// </summary>
        public int Get_numer_ties() {
            return quantity1 + quantity2 + quantity3;
        }

    }
}
