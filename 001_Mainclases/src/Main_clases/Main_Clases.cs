/*
 * Builds bent reinforcing-bar pieces from two points and an index into the shared
 * Detailing.configuration.rebars table. It works out each piece's developed length, volume and
 * label, and produces polylines for drawing them. Long_Rebar_ is a straight run with an optional
 * bend and hook at each end. Hook_Rebar_ is a closed-style piece whose two bends always get arcs
 * and two tails of length H_e. Both read bar dimensions from the table on every call, so Rebar_ind
 * must stay a valid index. Long_Rebar_ keeps Long correct by adding and subtracting pieces of it,
 * while Hook_Rebar_ recomputes Long from Width each time. Drawing takes a mirror code (0–3,
 * out-of-range values clamp to 0 or 3) and an orientation in radians, while bend angles are stored
 * in degrees.
 */
using System;
using System.Collections.Generic;

namespace Main_clases
{
    /// <summary>
    /// Straight bar with an optional bend at each end. Every Change_ method ends by refreshing
    /// ShowName. All fields are value types or strings, so the shallow Clone gives an independent
    /// copy.
    /// </summary>
    [Serializable]
    public class Long_Rebar_ : IEquatable<Long_Rebar_>, ICloneable
    {
        /// <summary>
        /// Index into Detailing.configuration.rebars. Every length, volume, label and drawing
        /// calculation reads the table through it.
        /// </summary>
        public int Rebar_ind;
        public int Number_pieces;
        /// <summary>
        /// Straight distance between the two creation points, rounded to 5 decimals. The drawing
        /// code splits it into the half-lengths F1 and F2.
        /// </summary>
        public double Long1;
        /// <summary>
        /// A zero value at creation time means "use the configured SE_L". Once creation is done,
        /// this is 0 for an end whose angle is 0.
        /// </summary>
        public double Lenght_Hook1;
        /// <summary>
        /// The sign records hook direction: Create negates it when the hooks point opposite ways.
        /// Every length sum uses Math.Abs, so the sign never changes Long.
        /// </summary>
        public double Lenght_Hook2;
        public string Name;
        /// <summary>
        /// Developed length: the straight run minus the bend deductions, plus the hooks and the
        /// bend arcs, rounded to 5 decimals by Create.
        /// </summary>
        public double Long;
        public double Vol;
        public string ShowName;
        /// <summary>
        /// Number of decimals passed to Math.Round for Long1 and Long.
        /// </summary>
        private int round = 5;
        /// <summary>
        /// Bend angle at the first end, in degrees. A value of 0 means that end has no bend and no
        /// hook.
        /// </summary>
        public double Angle1 = 90;
        public double Angle2 = 90;
        public bool Hook_Samedir = true;

        /// <summary>
        /// Leaves Long1, Long, Vol and Rebar_ind at 0 and Name and ShowName null. Create must run
        /// before the Change_ methods give meaningful lengths.
        /// </summary>
        public Long_Rebar_() { }

        /// <summary>
        /// Fills hook defaults, measures p1–p2, picks one of four length formulas by which angles
        /// are nonzero, then derives Vol and ShowName. Hook lengths must already hold any
        /// caller-supplied values before this runs.
        /// </summary>
        public void Create(Points p1, Points p2, int rebar_ind, double angle1, double angle2, bool samedir, int number_pieces)
        {            
            // The suffix is the current number of entries in rebars_Pieces.long_Rebar_s. Two
            // pieces created before either is added to that list therefore get the same Name.
            Name = "Long_Rebar_" + Detailing.Data_Static.rebars_Pieces.long_Rebar_s.Count;

            Number_pieces = number_pieces;
            Rebar_ind = rebar_ind;
            Angle1 = angle1;
            Angle2 = angle2;
            // Only a zero hook length is replaced, so lengths preset by the nine-argument
            // constructor survive. A bent end always ends up with a hook length.
            if (Angle1 != 0  && Lenght_Hook1 == 0)
            {
                Lenght_Hook1 = Detailing.configuration.rebars[Rebar_ind].SE_L;
            }           
            if (Angle2 != 0 && Lenght_Hook2 == 0)
            {
                Lenght_Hook2 = Detailing.configuration.rebars[Rebar_ind].SE_L;
            }
            // Example: p1 (0,0) and p2 (3,0) give Long1 = 3.
            Long1 = Math.Round(Points.Distance(p1, p2), round);

            // The negation happens after the default fill, so a defaulted second hook also takes
            // the opposite sign.
            if (!samedir)
            {
                Lenght_Hook2 = -Lenght_Hook2;
            }
            Hook_Samedir = samedir;

            // Both ends bent. The full Diam and Bd_L are subtracted, the hooks are added, and arcs
            // of radius Bd_L/2 over Angle1+Angle2 degrees are added. Example: Long1 3, Diam 0.02,
            // Bd_L 0.1, hooks 0.3, angles 90/90 gives 3 − 0.12 + 0.6 + 0.1·π·180/360 ≈ 3.63708.
            if(angle1 != 0 && Angle2 != 0)
            {
                Long = Long1 - Detailing.configuration.rebars[Rebar_ind].Diam - Detailing.configuration.rebars[Rebar_ind].Bd_L + Math.Abs(Lenght_Hook1) + Math.Abs(Lenght_Hook2) + Detailing.configuration.rebars[Rebar_ind].Bd_L * Math.PI * (Angle1 + Angle2) / 360;
            }
            else if (angle1 != 0)
            {                
                // One bent end takes half of each deduction and only its own arc and hook. With
                // the numbers above, Long = 3 − 0.06 + 0.3 + 0.0785 ≈ 3.3185.
                Long = Long1 - Detailing.configuration.rebars[Rebar_ind].Diam / 2 - Detailing.configuration.rebars[Rebar_ind].Bd_L/2 + Math.Abs(Lenght_Hook1) + Detailing.configuration.rebars[Rebar_ind].Bd_L * Math.PI * (Angle1) / 360;
                // The unbent end's hook is cleared. Later subtraction in Change_Hooks_length, the
                // drawing code and Equals then see no hook there.
                Lenght_Hook2 = 0;
            }
            else if (Angle2 != 0)
            {
                Long = Long1 - Detailing.configuration.rebars[Rebar_ind].Diam / 2 - Detailing.configuration.rebars[Rebar_ind].Bd_L / 2 + Math.Abs(Lenght_Hook2) + Detailing.configuration.rebars[Rebar_ind].Bd_L * Math.PI * (Angle2) / 360;
                Lenght_Hook1 = 0;
            }
            else
            {
                // With no bends the developed length is just the straight distance.
                Long = Long1;
                Lenght_Hook1 = 0;
                Lenght_Hook2 = 0;
            }

            Long = Math.Round(Long, round);

            // Vol is recomputed from the rounded Long and is itself not rounded.
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;

            UpdateShowname();
        }
        /// <summary>
        /// Uses the configured default hook length at every bent end.
        /// </summary>
        public Long_Rebar_(Points p1, Points p2, int rebar_ind, double angle1, double angle2, bool samedir, int number_pieces)
        {
            Create(p1, p2, rebar_ind, angle1, angle2, samedir, number_pieces);
        }
        /// <summary>
        /// Presets both hook lengths before Create. A nonzero l1 or l2 overrides the configured
        /// SE_L, while 0 still falls back to it.
        /// </summary>
        public Long_Rebar_(Points p1, Points p2, int rebar_ind, double angle1, double angle2, bool samedir, int number_pieces, double l1, double l2)
        {
            Lenght_Hook1 = l1;
            Lenght_Hook2 = l2;
            Create(p1, p2, rebar_ind, angle1, angle2, samedir, number_pieces);
        }
        /// <summary>
        /// Only the count changes. Long and Vol describe one piece, so they are left alone.
        /// </summary>
        public void Change_Rebar_number(int number)
        {
            Number_pieces = number;
            UpdateShowname();
        }
        /// <summary>
        /// Long is kept as it stands. Only Vol (through the new bar's Area) and the label are
        /// recomputed.
        /// </summary>
        public void Change_Rebar_ind(int ind)
        {
            Rebar_ind = ind;
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;
            UpdateShowname();
        }
               
        /// <summary>
        /// Adjusts Long by difference rather than recomputing it: first the old arc contribution is
        /// removed, then a default hook is added for each end that gains a bend, then the new arc
        /// is added. Example: Bd_L 0.1, Angle1 90→135 with Angle2 at 90 adds 0.1·π·(315−180)/360 ≈
        /// 0.0393 − wait, net change is 0.1·π·45/360 ≈ 0.0393.
        /// </summary>
        public void Change_Angles(double A1, double A2)
        {
            // The arc term must be removed with the old angles before Angle1 and Angle2 are
            // overwritten below.
            Long -= Detailing.configuration.rebars[Rebar_ind].Bd_L * Math.PI * (Angle1 + Angle2) / 360;
            if(Angle1 == 0 && A1 != 0)
            {
                // The end was straight, so its previous hook length (normally 0 after Create) is
                // swapped for the configured SE_L.
                Long += Detailing.configuration.rebars[Rebar_ind].SE_L - Math.Abs(Lenght_Hook1);
                Lenght_Hook1 = Detailing.configuration.rebars[Rebar_ind].SE_L;
            }
            if (Angle2 == 0 && A2 != 0)
            {
                Long += Detailing.configuration.rebars[Rebar_ind].SE_L - Math.Abs(Lenght_Hook2);
                Lenght_Hook2 = Detailing.configuration.rebars[Rebar_ind].SE_L;
            }
            // The new angles are stored only after both hook checks, which test the old values.
            Angle1 = A1;
            Angle2 = A2;
            Long += Detailing.configuration.rebars[Rebar_ind].Bd_L * Math.PI * (Angle1 + Angle2) / 360;
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;
            UpdateShowname();
        }
        /// <summary>
        /// Replaces both hook lengths, swapping their absolute values in Long. The signs decide
        /// Hook_Samedir.
        /// </summary>
        public void Change_Hooks_length(double L1, double L2)
        {
            // The old hooks are subtracted by absolute value to match how Create added them.
            Long = Long - Math.Abs(Lenght_Hook1) - Math.Abs(Lenght_Hook2);
            Lenght_Hook1 = L1;
            Lenght_Hook2 = L2;
            Long = Long + Math.Abs(Lenght_Hook1) + Math.Abs(Lenght_Hook2);
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;            
            
            // Hook_Samedir is true only when both lengths are nonzero with the same sign. For
            // example, L1 0.3 with L2 0 gives false.
            if (Lenght_Hook1 > 0 && Lenght_Hook2 > 0 || Lenght_Hook1 < 0 && Lenght_Hook2 < 0)
            {
                Hook_Samedir = true;
            }
            else
            {
                Hook_Samedir = false;
            }

            UpdateShowname();
        }        
        /// <summary>
        /// Builds e.g. "4ø&lt;bar name&gt;(L = …)", with Long formatted by Units.ConvertShowUnits.
        /// The result is stored in ShowName and also returned.
        /// </summary>
        public string UpdateShowname()
        {
            ShowName = Number_pieces + "ø" + Detailing.configuration.rebars[Rebar_ind].Name + "(L = " + Units.ConvertShowUnits(0, Long, 3) + ")";
            return ShowName;
        }
        /// <summary>
        /// Returns the bar's drawing polyline: hook tip, the first bend arc, the second bend arc,
        /// then the other hook tip. pos is the middle of the straight run and angle its direction
        /// in radians. The mirror branches are exclusive: ≤0, 1, 2, ≥3.
        /// </summary>
        public List<Points> Long_Rebar_Points(int mirror, Points pos, double angle)
        {
            // Half the bend width Bd_L, used both as the arc radius and as the offset of the run
            // from pos.
            double Half_T = Detailing.configuration.rebars[Rebar_ind].Bd_L / 2;
            // Distance from pos to the first bend centre. It is shortened by Bd_L/2 + Diam/2 when
            // that end bends, e.g. 1.5 − 0.06 = 1.44 for Long1 3, Bd_L 0.1, Diam 0.02.
            double F1 = Long1/2 - ((Angle1 == 0) ? 0 : (Detailing.configuration.rebars[Rebar_ind].Bd_L / 2 + Detailing.configuration.rebars[Rebar_ind].Diam / 2));
            double F2 = Long1/2 - ((Angle2 == 0) ? 0 : (Detailing.configuration.rebars[Rebar_ind].Bd_L / 2 + Detailing.configuration.rebars[Rebar_ind].Diam / 2));
            // Codes 0 and 1 shift pos one way and every other code shifts it the other way,
            // including negative codes that still draw with the ≤0 branch. Example: with angle 0,
            // mirror 0 and both ends at 90°, the arc bottoms land back on the original pos.y.
            if(mirror == 0 || mirror == 1)
            {
                pos += new Points(0.0, Math.Cos(angle), true) * Half_T;
            }
            else
            {
                pos -= new Points(0.0, Math.Cos(angle), true) * Half_T;
            }
            // The bend centres lie on the run at −F1 and +F2 from the shifted pos.
            Points p1 = pos - new Points(Math.Cos(angle), Math.Sin(angle), true) * F1;
            Points p2 = pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * F2;
            double a1 = Angle1;
            double a2 = Angle2;
            // b1 and b2 are the bend sweeps in radians. They are taken before a1 and a2 are reused
            // as start directions.
            double b1 = Math.PI * a1 / 180;
            double b2 = Math.PI * a2 / 180;

            List<Points> points = new List<Points>();
            if (mirror <= 0)
            {
                // Converts to start directions in radians. For 90° bends, a1 = π (pointing
                // backward along the run) and a2 = 0.
                a1 = Math.PI * (270 - a1) / 180;
                a2 = Math.PI * (a2 - 90) / 180;
                
                // First hook tip: from the bend centre, out by Half_T along a1, then along the
                // hook by Lenght_Hook1. With angle 0 and 90° bends this is (−F1 − Half_T, Hook1)
                // relative to pos.
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (Half_T) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (Lenght_Hook1));
                
                // Negated angles are passed because PointsCircleLine flips the sine. The arc
                // therefore sweeps counterclockwise from direction angle+a1 through b1.
                foreach (Points P in PointsCircleLine(p1, Half_T, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                // The second arc continues from where the first one stopped, so the two bends form
                // one continuous turn of b1+b2.
                foreach (Points P in PointsCircleLine(p2, Half_T, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                // Last hook tip: the mirror of the first, measured from the +F2 end and along a2 +
                // π/2.
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F2) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (Half_T) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (Lenght_Hook2));
            }
            // Swaps the roles of the two ends. Start directions come from the opposite end's
            // angle, the sweeps are exchanged and the hook lengths trade places, while F1 and F2
            // stay put.
            if(mirror == 1)
            {
                //ahora a1 se vuelve a dar vuelta
                double temp = a1;
                a1 = Math.PI * (270 - a2) / 180;
                a2 = Math.PI * (temp - 90) / 180;

                temp = b1;
                b1 = b2;
                b2 = temp;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (Half_T) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (Lenght_Hook2));

                foreach (Points P in PointsCircleLine(p1, Half_T, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p2, Half_T, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F2) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (Half_T) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (Lenght_Hook1));
            }
            // Reverses the drawing direction by turning angle through π. The bend centres are
            // rebuilt with F1 and F2 exchanged first, using the unturned angle.
            if (mirror == 2)
            {
                p1 = pos - new Points(Math.Cos(angle), Math.Sin(angle), true) * (F2);
                p2 = pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1);
                angle += Math.PI;
                a1 = Math.PI * (270 - a1) / 180;
                a2 = Math.PI * (a2 - 90) / 180;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (Half_T) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (Lenght_Hook1));

                // Along the reversed direction, −F1 lands on the +F1 side of the unturned run, so
                // the first arc is centred on p2.
                foreach (Points P in PointsCircleLine(p2, Half_T, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p1, Half_T, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F2) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (Half_T) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (Lenght_Hook2));
            }
            // Combines the reversal of code 2 with the end swap of code 1. Here p1 and p2 keep
            // their first definitions, and the tips are measured from −F2 and +F1.
            if(mirror >= 3)
            {              
                //ahora a1 se vuelve a dar vuelta
                double temp = a1;
                angle += Math.PI;
                a1 = Math.PI * (270 - a2) / 180;
                a2 = Math.PI * (temp - 90) / 180;                

                temp = b1;
                b1 = b2;
                b2 = temp;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F2) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (Half_T) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (Lenght_Hook2));

                foreach (Points P in PointsCircleLine(p2, Half_T, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p1, Half_T, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (Half_T) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (Lenght_Hook1));
            }
            return points;
        }
        /// <summary>
        /// Two bars match when their hook lengths agree by absolute value in either order,
        /// Hook_Samedir and Long1 agree exactly, and Rebar_ind is the same. Angles and
        /// Number_pieces are not compared. Rebar must not be null.
        /// </summary>
        public bool Equals(Long_Rebar_ Rebar)
        {
            if ((Math.Abs(Lenght_Hook1) == Math.Abs(Rebar.Lenght_Hook1) && Math.Abs(Lenght_Hook2) == Math.Abs(Rebar.Lenght_Hook2)) || (Math.Abs(Lenght_Hook1) == Math.Abs(Rebar.Lenght_Hook2) && Math.Abs(Lenght_Hook2) == Math.Abs(Rebar.Lenght_Hook1)))
            {
                // After the order-free match above, this only needs the second hook to equal
                // either of the other bar's hooks.
                if (Math.Abs(Lenght_Hook2) == Math.Abs(Rebar.Lenght_Hook1) || Math.Abs(Lenght_Hook2) == Math.Abs(Rebar.Lenght_Hook2))
                {
                    if (Hook_Samedir == Rebar.Hook_Samedir && Long1 == Rebar.Long1)
                    {
                        if (Rebar_ind == Rebar.Rebar_ind)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Samples a circular arc into 19 points (18 equal steps), inclusive of both ends. A zero
        /// sweep returns an empty list, so an unbent end adds no arc points.
        /// </summary>
        List<Points> PointsCircleLine(Points point, double radius, double start, double end)
        {
            List<Points> points = new List<Points>();

            int num = 18;
            double inc = (end - start) / num;
            if (inc != 0)
            {
                for (int i = 0; i <= num; i++)
                {
                    // The y term is negated, so callers pass negated angles to get standard
                    // counterclockwise positions.
                    points.Add(new Points(radius * Math.Cos(inc * i + start) + point.PsX, -radius * Math.Sin(inc * i + start) + point.PsY, true));
                }
            }
            return points;
        }
        /// <summary>
        /// A shallow copy suffices because every field is a value type or an immutable string.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Bar bent at both ends with fixed-length tails H_e. Unlike Long_Rebar_, every change
    /// recomputes Long from Width.
    /// </summary>
    [Serializable]
    public class Hook_Rebar_ : IEquatable<Hook_Rebar_>, ICloneable
    {
        public string Name;
        public double Long;
        public double Vol;
        public double Width;
        public int Rebar_ind;
        public int Number_pieces;
        private int round = 5;
        /// <summary>
        /// The constructor and Change_Rebar_ind overwrite this with the bar's SE_T.
        /// </summary>
        public double H_e = 0.0762;//=3 inch
        public double Angle1 = 90;
        public double Angle2 = 135;

        public Hook_Rebar_() { }

        /// <summary>
        /// Number_pieces is not set here and stays 0. LR_diam is added to the measured distance to
        /// form Width.
        /// </summary>
        public Hook_Rebar_(Points p1, Points p2, int rebar_ind, double LR_diam)
        {
            // The suffix is the current count of rebars_Pieces.hook_Rebar_s, as in Long_Rebar_.
            Name = "Hook_" + Detailing.Data_Static.rebars_Pieces.hook_Rebar_s.Count;
            Rebar_ind = rebar_ind;
            H_e = Detailing.configuration.rebars[Rebar_ind].SE_T;
            Width = Math.Round(Points.Distance(p1, p2) + LR_diam, round);
            
            // Width minus Bd_T, plus two tails, plus arcs of centreline radius (Bd_T+Diam)/2 over
            // both angles. Example: Width 0.3, Bd_T 0.04, Diam 0.01, H_e 0.08, angles 90/135 gives
            // 0.26 + 0.16 + 0.05·π·225/360 ≈ 0.5182. This value is not rounded.
            Long = Width - Detailing.configuration.rebars[Rebar_ind].Bd_T + H_e * 2 + (Detailing.configuration.rebars[Rebar_ind].Bd_T + Detailing.configuration.rebars[Rebar_ind].Diam) * Math.PI * (Angle1 + Angle2) / 360;
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;
        }
        /// <summary>
        /// Resets H_e to the new bar's SE_T before recomputing Long, so any custom tail length is
        /// lost.
        /// </summary>
        public void Change_Rebar_ind(int ind)
        {
            Rebar_ind = ind;
            H_e = Detailing.configuration.rebars[Rebar_ind].SE_T;
            Long = Width - Detailing.configuration.rebars[Rebar_ind].Bd_T + H_e * 2 + (Detailing.configuration.rebars[Rebar_ind].Bd_T + Detailing.configuration.rebars[Rebar_ind].Diam) * Math.PI * (Angle1 + Angle2) / 360;
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;
        }
        /// <summary>
        /// Keeps the current H_e and Width, and rebuilds Long with the new angles.
        /// </summary>
        public void Change_Angles(double A1, double A2)
        {
            Angle1 = A1;
            Angle2 = A2;
            Long = Width - Detailing.configuration.rebars[Rebar_ind].Bd_T + H_e * 2 + (Detailing.configuration.rebars[Rebar_ind].Bd_T + Detailing.configuration.rebars[Rebar_ind].Diam) * Math.PI * (Angle1 + Angle2) / 360;
            Vol = Long * Detailing.configuration.rebars[Rebar_ind].Area;
        }
        /// <summary>
        /// Six-point straight-segment outline with no arcs: tail tip, tail start, the two corners
        /// of the base line offset −L_rebar_diam from pos, then the other tail start and tail tip.
        /// The mirror branches mirror those of HookPoints.
        /// </summary>
        public List<Points> Hook_Points_lines(int mirror, Points pos, double angle)
        {
            // Distance from a bend centre to the bar centreline.
            double L_rebar_diam = (Detailing.configuration.rebars[Rebar_ind].Bd_T + Detailing.configuration.rebars[Rebar_ind].Diam) / 2;
            // Distance from pos to each bend centre along the base line. It is the same for both
            // ends, so the ends differ only in angle.
            double F1 = Width / 2 - Detailing.configuration.rebars[Rebar_ind].Bd_T / 2;
            double A1 = Angle1;
            double A2 = Angle2;
            

            List<Points> points = new List<Points>();
            if (mirror <= 0)
            {
                A1 = Math.PI * (270 - A1) / 180;
                A2 = Math.PI * (A2 - 90) / 180;
                

                // With angle 0, Angle1 90 and mirror 0, A1 = π, so this tip sits at (−F1 − L, H_e)
                // relative to pos.
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam) +
                    new Points(Math.Cos((angle + A1 - Math.PI / 2)), Math.Sin(angle + A1 - Math.PI / 2), true) * (H_e));
                
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam));

                // The base-line corners lie perpendicular to the run, below it by L_rebar_diam at
                // −F1 and +F1.
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam));
                // With Angle2 135, A2 = π/4. The tail starts diagonally off the +F1 corner and
                // points back along A2 + π/2 (135°).
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam) +
                    new Points(Math.Cos(angle + A2 + Math.PI / 2), Math.Sin(angle + A2 + Math.PI / 2), true) * (H_e));
            }
            // Swaps which stored angle goes to which end. The raw degree values are still intact
            // here because the ≤0 branch did not run.
            if (mirror == 1)
            {
                //ahora a1 se vuelve a dar vuelta
                double temp = A1;
                A1 = Math.PI * (270 - A2) / 180;
                A2 = Math.PI * (temp - 90) / 180;
                
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + A1 - Math.PI / 2), Math.Sin(angle + A1 - Math.PI / 2), true) * (H_e));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam) +
                    new Points(Math.Cos(angle + A2 + Math.PI / 2), Math.Sin(angle + A2 + Math.PI / 2), true) * (H_e));
            }
            // Same as code 0 but with the direction reversed through π, so the −F1 end is drawn on
            // the other side of pos.
            if (mirror == 2)
            {                
                angle += Math.PI;
                A1 = Math.PI * (270 - A1) / 180;
                A2 = Math.PI * (A2 - 90) / 180;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + A1 - Math.PI / 2), Math.Sin(angle + A1 - Math.PI / 2), true) * (H_e));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam) +
                    new Points(Math.Cos(angle + A2 + Math.PI / 2), Math.Sin(angle + A2 + Math.PI / 2), true) * (H_e));
            }
            // Reversed direction combined with the angle swap of code 1.
            if (mirror >= 3)
            {
                //ahora a1 se vuelve a dar vuelta
                double temp = A1;
                angle += Math.PI;
                A1 = Math.PI * (270 - A2) / 180;
                A2 = Math.PI * (temp - 90) / 180;
                                
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + A1 - Math.PI / 2), Math.Sin(angle + A1 - Math.PI / 2), true) * (H_e));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + A1), Math.Sin(angle + A1), true) * (L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + Math.PI / 2), Math.Sin(angle + Math.PI / 2), true) * (-L_rebar_diam));

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam));
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (+F1) + new Points(Math.Cos(angle + A2), Math.Sin(angle + A2), true) * (+L_rebar_diam) +
                    new Points(Math.Cos(angle + A2 + Math.PI / 2), Math.Sin(angle + A2 + Math.PI / 2), true) * (H_e));
            }
            return points;
        }
        /// <summary>
        /// Same point order as Hook_Points_lines, but each bend is a 361-point arc of radius
        /// L_rebar_diam around p1 or p2 instead of a corner.
        /// </summary>
        public List<Points> HookPoints(int mirror, Points pos, double angle)
        {
            double L_rebar_diam = (Detailing.configuration.rebars[Rebar_ind].Bd_T + Detailing.configuration.rebars[Rebar_ind].Diam) / 2;
            double F1 = Width / 2 - Detailing.configuration.rebars[Rebar_ind].Bd_T / 2;
            // Both bend centres sit F1 either side of pos, using the unturned angle. The reversed
            // codes therefore exchange which one is used first.
            Points p1 = pos - new Points(Math.Cos(angle), Math.Sin(angle), true) * F1;
            Points p2 = pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * F1;

            double a1 = Angle1;
            double a2 = Angle2;
            double b1 = Math.PI * a1 / 180;
            double b2 = Math.PI * a2 / 180;
            List<Points> points = new List<Points>();
            if (mirror <= 0)
            {
                a1 = Math.PI * (270 - a1) / 180;
                a2 = Math.PI * (a2 - 90) / 180;
                
                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (L_rebar_diam) +
                    new Points(Math.Cos((angle + a1 - Math.PI / 2)), Math.Sin(angle + a1 - Math.PI / 2), true) * (H_e));
                
                // Sweeps counterclockwise from direction angle+a1 through b1 around the first
                // centre. The second arc continues through b2 around the other centre.
                foreach (Points P in PointsCircleLine(p1, L_rebar_diam, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p2, L_rebar_diam, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (H_e));
                

            }
            // End swap: the start directions come from the opposite angles and the sweeps b1 and
            // b2 are exchanged, so the arcs still join.
            if (mirror == 1)
            {
                //ahora a1 se vuelve a dar vuelta
                double temp = a1;
                a1 = Math.PI * (270 - a2) / 180;
                a2 = Math.PI * (temp - 90) / 180;

                temp = b1;
                b1 = b2;
                b2 = temp;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (H_e));

                foreach (Points P in PointsCircleLine(p1, L_rebar_diam, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p2, L_rebar_diam, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (H_e));

            }

            // The direction is reversed and the first arc is centred on p2, which lies on the −F1
            // side of the turned direction.
            if (mirror == 2)
            {                
                angle += Math.PI;
                a1 = Math.PI * (270 - a1) / 180;
                a2 = Math.PI * (a2 - 90) / 180;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (H_e));

                foreach (Points P in PointsCircleLine(p2, L_rebar_diam, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p1, L_rebar_diam, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (H_e));


            }
            // Reversal plus end swap. The arc centres are taken in the same order as code 2.
            if (mirror >= 3)
            {
                //ahora a1 se vuelve a dar vuelta
                double temp = a1;
                angle += Math.PI;
                a1 = Math.PI * (270 - a2) / 180;
                a2 = Math.PI * (temp - 90) / 180;

                temp = b1;
                b1 = b2;
                b2 = temp;

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (-F1) + new Points(Math.Cos(angle + a1), Math.Sin(angle + a1), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a1 - Math.PI / 2), Math.Sin(angle + a1 - Math.PI / 2), true) * (H_e));

                foreach (Points P in PointsCircleLine(p2, L_rebar_diam, -angle - a1, -angle - a1 - b1))
                {
                    points.Add(P);
                }
                foreach (Points P in PointsCircleLine(p1, L_rebar_diam, -angle - a1 - b1, -angle - a1 - b1 - b2))
                {
                    points.Add(P);
                }

                points.Add(pos + new Points(Math.Cos(angle), Math.Sin(angle), true) * (F1) + new Points(Math.Cos(angle + a2), Math.Sin(angle + a2), true) * (L_rebar_diam) +
                    new Points(Math.Cos(angle + a2 + Math.PI / 2), Math.Sin(angle + a2 + Math.PI / 2), true) * (H_e));


            }
            return points;
        }
        /// <summary>
        /// Angles match loosely: each angle only has to equal either of the other's, so (90, 135)
        /// matches (135, 90), and (90, 90) also passes this step against (90, 135). H_e and Width
        /// must be exactly equal and the bar index the same. tie must not be null.
        /// </summary>
        public bool Equals(Hook_Rebar_ tie)
        {
            if (Math.Abs(Angle1) == Math.Abs(tie.Angle1) || Math.Abs(Angle1) == Math.Abs(tie.Angle2))
            {
                if (Math.Abs(Angle2) == Math.Abs(tie.Angle1) || Math.Abs(Angle2) == Math.Abs(tie.Angle2))
                {
                    if (H_e == tie.H_e && Width == tie.Width)
                    {
                        if (Rebar_ind == tie.Rebar_ind)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Unlike the Long_Rebar_ version there is no zero-sweep check. It always returns 361
        /// points, all identical when start equals end.
        /// </summary>
        List<Points> PointsCircleLine(Points point, double radius, double start, double end)
        {
            List<Points> points = new List<Points>();

            // 360 steps give 361 points including both ends.
            int num = 360;
            double inc = (end - start) / num;
                      
            for (int i = 0; i <= num; i++)
            {
                points.Add(new Points(radius * Math.Cos(inc * i + start) + point.PsX, -radius * Math.Sin(inc * i + start) + point.PsY, true));
            }
           
            return points;
        }
        
        /// <summary>
        /// A shallow copy is independent here because all fields are value types or strings.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
}
