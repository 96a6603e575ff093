/*
 * Represents one frame element running between two named points, with its section name, section
 * kind code, insertion point, end offsets, end length offsets, and attached column or beam design
 * results. Set_long is called last by the full constructor. It resolves both points and the
 * section by name in the shared Data_Static tables and computes the clear length Long and the
 * concrete volume Vol, so those tables must already hold the points and the section. The rebar
 * queries read the section's rectangular and circular reinforcement from the same tables. Equality
 * compares only Unique, and Clone makes a shallow copy.
 */
using static Main_clases.Detailing;
using System;

namespace Main_clases
{
    [Serializable()]
    public class Frame :IEquatable<Frame>, ICloneable
    {
        public string Unique;
        public string Showname;
        public int Desing_orientation;
        public string Prop;
        /// <summary>
        /// Section kind code: 8 selects the Rectangulars table, 9 the Circular table and 13 the
        /// others table in Data_Static.frame_Sections; any other code leaves the area at 0 in
        /// Set_long.
        /// </summary>
        public int Prop_type;
        public string P1;
        public string P2;

        public double Angle;
        public int Cardinal_point;

        public double Offset1X;
        public double Offset2X;
        public double Offset1Y;
        public double Offset2Y;
        public double Offset1Z;
        public double Offset2Z;

        public bool StiffTransform;

        public double LenghtoffsetI;
        public double LenghtoffsetJ;

        /// <summary>
        /// Distance between the offset end points, less the end length offsets where they apply.
        /// Set_long writes it, and Get_Long_Rebar_Vol reads it.
        /// </summary>
        public double Long;
        /// <summary>
        /// Long times the section Area. It is 0 when Prop_type is not 8, 9 or 13.
        /// </summary>
        public double Vol;

        public Concrete_Column_results Concrete_Column_Results;
        public Concrete_Beam_results Concrete_Beam_Results;


        int round = 3;
        //=====================================================CONSTRUCTORES===========================================

        public Frame()
        {
            
        }
        /// <summary>
        /// Sets only the identity. Long and Vol stay 0 until Set_long is called with P1, P2, Prop
        /// and Prop_type already set.
        /// </summary>
        public Frame(string unique)
        {
            Unique = unique;
        }
        /// <summary>
        /// Copies each offset's coordinates into the six offset fields. Set_long runs last because
        /// it reads P1, P2, Prop, Prop_type and the length offsets assigned above.
        /// </summary>
        public Frame(string unique, string showname, string prop,int type,int orientation, string p1, string p2, double angle, int insertion_point, Points offset1, Points offset2, bool stiff_transform, double leng_O1, double leng_O2)
        {
            Unique = unique;
            Showname = showname;
            Prop = prop;
            Prop_type = type;
            P1 = p1;
            P2 = p2;
            Angle = angle;
            Cardinal_point = insertion_point;
            Offset1X = offset1.PsX;
            Offset1Y = offset1.PsY;
            Offset1Z = offset1.PsZ;
            Offset2X = offset2.PsX;
            Offset2Y = offset2.PsY;
            Offset2Z = offset2.PsZ;
            StiffTransform = stiff_transform;
            LenghtoffsetI = leng_O1;
            LenghtoffsetJ = leng_O2;
            Desing_orientation = orientation;
            Set_long(offset1, offset2);
        }
        public void Set_long(Points offset1, Points offset2)
        {
            // FindIndex returns -1 for a missing name, and indexing a List with -1 throws
            // ArgumentOutOfRangeException, so both P1 and P2 must name points in
            // Data_Static.points.
            Points p1 = Data_Static.points[Data_Static.points.FindIndex(e => e.Name == P1)], p2 = Data_Static.points[Data_Static.points.FindIndex(e => e.Name == P2)];
            double area = 0;
            // Starts as true, so for a Prop_type other than 8, 9 or 13 both length offsets are
            // still subtracted while area stays 0.
            bool type=true;
            switch (Prop_type)
            {
                case 8:
                    // The section named Prop must exist in the matching table, following the same
                    // -1 indexing rule as the points. type becomes true only for a section whose
                    // Type is 2.
                    area = Data_Static.frame_Sections.Rectangulars[Data_Static.frame_Sections.Rectangulars.FindIndex(e => e.Name == Prop)].Area;
                    type = Data_Static.frame_Sections.Rectangulars[Data_Static.frame_Sections.Rectangulars.FindIndex(e => e.Name == Prop)].Type == 2;
                    break;
                case 9:
                    area = Data_Static.frame_Sections.Circular[Data_Static.frame_Sections.Circular.FindIndex(e => e.Name == Prop)].Area;
                    type = Data_Static.frame_Sections.Circular[Data_Static.frame_Sections.Circular.FindIndex(e => e.Name == Prop)].Type == 2;
                    break;
                case 13:
                    area = Data_Static.frame_Sections.others[Data_Static.frame_Sections.others.FindIndex(e => e.Name == Prop)].Area;
                    type = Data_Static.frame_Sections.others[Data_Static.frame_Sections.others.FindIndex(e => e.Name == Prop)].Type == 2;
                    break;
            }
            // Example: end points 5 apart after adding the offsets, LenghtoffsetI 0.3 and
            // LenghtoffsetJ 0.2 on a Type 2 section give Long 4.5. A section of any other Type
            // keeps Long at 5.
            Long = Points.Distance(p1+offset1, p2+offset2)-(type?LenghtoffsetI + LenghtoffsetJ:0);
            Vol = Long * area;
        }

        /// <summary>
        /// Returns the tie steel volume of a column. It adds tie plus hook volume from the
        /// section's rectangular and from its circular reinforcement, counting each only when that
        /// reinforcement exists and has both bar positions and tie indices. It then multiplies the
        /// sum by the total tie count of the three zones. For example, a per-set volume of 0.002
        /// with counts 10, 8 and 10 gives 0.056. It returns 0 for Prop_type 13 or any other code.
        /// </summary>
        public double Get_Tie_Vol() {
            double volum = 0;
            int index = -1;
            switch (Prop_type)
            {
                case 8:
                    index = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Prop);
                    // Unlike Set_long, a section missing from the table gives 0 here rather than
                    // an exception. A frame with no column results also gives 0.
                    if (index != -1 && Concrete_Column_Results!=null ) {
                        if (Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null && Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Corner_barpos.Count != 0 && Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_volum + Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_volum;
                        }
                        if (Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null && Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Barpos.Count != 0 && Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_volum + Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_volum;
                        }
                        // Scales the per-set volume by the number of ties placed by the last
                        // Tie_distribution.TripleLine. When neither reinforcement passed its check
                        // the result stays 0.
                        volum *= Concrete_Column_Results.Tie_distribution.quantity1 + Concrete_Column_Results.Tie_distribution.quantity2 + Concrete_Column_Results.Tie_distribution.quantity3;
                    }                  
                    break;
                case 9:
                    index = Data_Static.frame_Sections.Circular.FindIndex(sect => sect.Name == Prop);
                    if (index != -1 && Concrete_Column_Results != null)
                    {
                        if (Data_Static.frame_Sections.Circular[index].Rect_Rebar != null && Data_Static.frame_Sections.Circular[index].Rect_Rebar.Corner_barpos.Count != 0 && Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_volum + Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_volum;
                        }
                        if (Data_Static.frame_Sections.Circular[index].Circ_Rebar != null && Data_Static.frame_Sections.Circular[index].Circ_Rebar.Barpos.Count != 0 && Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_volum + Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_volum;
                        }
                        volum *= Concrete_Column_Results.Tie_distribution.quantity1+ Concrete_Column_Results.Tie_distribution.quantity2 + Concrete_Column_Results.Tie_distribution.quantity3;
                    }
                    break;
                case 13:
                    break;
                default:
                    break;
            }
            return volum;
        }

        /// <summary>
        /// Sums Reinforce_area of the rectangular and circular reinforcement that pass the same
        /// checks as in Get_Tie_Vol. A layout that has bars but no tie indices is skipped.
        /// Concrete_Column_Results must be non-null even though no result value is read, so a frame
        /// without column results reports 0.
        /// </summary>
        public double Get_Long_Rebar_Area()
        {
            double volum = 0;
            int index = -1;
            switch (Prop_type)
            {
                case 8:
                    index = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Prop);
                    if (index != -1 && Concrete_Column_Results != null)
                    {
                        if (Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null && Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Corner_barpos.Count != 0 && Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind.Count != 0)
                        {
                            volum+= Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Reinforce_area;
                        }
                        if (Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null && Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Barpos.Count != 0 && Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Reinforce_area;
                        }
                    }
                    break;
                case 9:
                    index = Data_Static.frame_Sections.Circular.FindIndex(sect => sect.Name == Prop);
                    if (index != -1 && Concrete_Column_Results != null)
                    {
                        if (Data_Static.frame_Sections.Circular[index].Rect_Rebar != null && Data_Static.frame_Sections.Circular[index].Rect_Rebar.Corner_barpos.Count != 0 && Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Circular[index].Rect_Rebar.Reinforce_area;
                        }
                        if (Data_Static.frame_Sections.Circular[index].Circ_Rebar != null && Data_Static.frame_Sections.Circular[index].Circ_Rebar.Barpos.Count != 0 && Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind.Count != 0)
                        {
                            volum += Data_Static.frame_Sections.Circular[index].Circ_Rebar.Reinforce_area;
                        }
                    }
                    break;
                case 13:
                    break;
            }
            return volum;
        }

        public double Get_Long_Rebar_Vol()
        {
            // Longitudinal steel volume as area times Long. It is 0 until Set_long has set Long.
            return Get_Long_Rebar_Area() * Long;
        }

        /// <summary>
        /// Identity is Unique alone, so two frames with different geometry but the same Unique
        /// compare equal. Passing null throws NullReferenceException when frame.Unique is read.
        /// </summary>
        public bool Equals(Frame frame)
        {
            return Unique == frame.Unique;
        }
        public object Clone()
        {
            // Shallow copy: the clone shares the same Concrete_Column_Results and
            // Concrete_Beam_Results objects, so a change made to the results through either frame
            // shows in both.
            return MemberwiseClone();
        }
    }
}
