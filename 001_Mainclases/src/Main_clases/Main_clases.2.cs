/*
 * Holds the model's catalog and geometry data: frame and area section collections, rebar sizes
 * whose bend and anchorage lengths derive from diameter, stories with bounding boxes, grid lines
 * and a cartesian grid system. The lookup methods on Frame_Sections and Area_Sections search the
 * shared Detailing.Data_Static instances by name, not the instance they are called on. They
 * therefore only find sections that are already loaded into Data_Static. Get_Section_information
 * turns a found frame section into a short label string, and Get_Section_other reduces it to a
 * Frame_Section_other. Rebar constructors and Default run the Set_ methods in a fixed order
 * because the minimum bar length reads the anchorage lengths computed just before it. Story bounds
 * feed Grid_System_Cartesian.Set_Max, which folds them into one model-wide box.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using UnityEngine;
using UnityEngine.UI;
using TMPro;
using static Main_clases.Detailing;
using Newtonsoft.Json;


namespace Main_clases
{    
    /// <summary>
    /// Catalog of frame sections, one list per shape; the lookups below match sections by Name
    /// within the list that a numeric type code selects.
    /// </summary>
    [Serializable]
    public class Frame_Sections
    {
        public List<Frame_Section_rectangular> Rectangulars = new List<Frame_Section_rectangular>();
        public List<Frame_Section_circular> Circular = new List<Frame_Section_circular>();
        public List<Frame_Section_Perfil_I> Perfil_I = new List<Frame_Section_Perfil_I>();
        public List<Frame_Section_other> others = new List<Frame_Section_other>();
        /// <summary>
        /// Appends without checking names, so two sections may share a Name; the name lookups then
        /// resolve to the first one FindIndex meets.
        /// </summary>
        public void Add_Rectangular(Frame_Section_rectangular Section)
        {
            Rectangulars.Add(Section);
        }
        /// <summary>
        /// Removes the section at position ind, which must be a valid index. RemoveAt shifts each
        /// later entry down by one, so an index held for a later rectangular section points to a
        /// different section afterwards.
        /// </summary>
        public void Delete_Rectangular(int ind)
        {
            for (int a = 0; a < Rectangulars[ind].Rect_Rebar.Tie_ind.Count; a++) 
            {
                int Tind = Rectangulars[ind].Rect_Rebar.Tie_ind[a];

            }
            Rectangulars.RemoveAt(ind);
        }
        /// <summary>
        /// Builds a label for the section named Prop_name, searched in the list that Prop_type
        /// selects. Dimensions are multiplied by 100 before printing, so a rectangle with Width
        /// 0.25 and Height 0.5 gives "25X50". An unmatched name, or a code whose list holds no
        /// match, returns the empty string.
        /// </summary>
        public string Get_Section_information(string Prop_name, int Prop_type)
        {
            string txt = "";
            int Secti;
            switch (Prop_type)
            {
                // Searches rectangulars first. When the name is absent there, it falls back to
                // others, which yields only the width-by-height part and no rebar segments.
                case 35:
                    // FindIndex returns -1 when no Name matches, and each case checks for this
                    // before indexing the list.
                    Secti = Data_Static.frame_Sections.Rectangulars.FindIndex( sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        txt = Data_Static.frame_Sections.Rectangulars[Secti].Width*100 + "X" + Data_Static.frame_Sections.Rectangulars[Secti].Height * 100;
                        // Circular rebar appends "_<Barnumber>C<rebar name>", with the name read
                        // from configuration.rebars at Bar_ind.
                        if (Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar != null)
                        {
                            txt = txt + "_" + Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar.Barnumber + "C" + configuration.rebars[Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar.Bar_ind].Name;
                        }
                        // Groups rectangular rebar by bar index so that each distinct bar appears
                        // once with its total count, in order of first appearance. Each position a
                        // adds one corner bar and Edgebarnumber[a] - 2 edge bars, so Edge_bar_ind
                        // and Edgebarnumber need at least as many entries as Corner_bar_ind.
                        // Example: four corners of bar 2 and four edges of bar 1 with counts
                        // 3,3,4,4 give bar 2 = 4 and bar 1 = 1+1+2+2 = 6, producing "_4B" plus bar
                        // 2's name, then "_6B" plus bar 1's name.
                        if (Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar != null)
                        {                            
                            // Parallel lists: bar_inds[i] is a rebar index and bar_nums[i] is its
                            // running count.
                            List<int> bar_inds = new List<int>();
                            List<int> bar_nums = new List<int>();
                            for (int a = 0; a < Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind.Count; a++)
                            {
                                int ind = bar_inds.IndexOf(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                    bar_nums.Add(1);
                                }
                                else
                                {
                                    bar_nums[ind] += 1;
                                }
                                ind = bar_inds.IndexOf(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                    // The first sighting of an edge bar starts its count at the
                                    // side's number minus two, so an Edgebarnumber of 2
                                    // contributes nothing.
                                    bar_nums.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edgebarnumber[a] - 2);
                                }
                                else
                                {
                                    bar_nums[ind] += Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edgebarnumber[a] - 2;
                                }

                            }
                            // Appends one "_<count>B<name>" segment per distinct bar.
                            for (int a = 0; a < bar_inds.Count; a++)
                            {
                                txt = txt + "_" + bar_nums[a] + "B" + configuration.rebars[bar_inds[a]].Name;
                            }
                        }                        
                    }
                    else
                    {
                        // The fallback ignores any rebar and prints dimensions only.
                        Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                        if (Secti != -1) txt = Data_Static.frame_Sections.others[Secti].Width * 100 + "X" + Data_Static.frame_Sections.others[Secti].Height * 100;
                    }
                    break;
                // Produces the same label as the case above, but has no fallback to others, so an
                // unmatched name yields "".
                case 8:
                    Secti = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        txt = Data_Static.frame_Sections.Rectangulars[Secti].Width * 100 + "X" + Data_Static.frame_Sections.Rectangulars[Secti].Height * 100;
                        if (Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar != null)
                        {
                            txt = txt + "_" + Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar.Barnumber + "C" + configuration.rebars[Data_Static.frame_Sections.Rectangulars[Secti].Circ_Rebar.Bar_ind].Name;
                        }
                        if (Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar != null)
                        {
                            List<int> bar_inds = new List<int>();
                            List<int> bar_nums = new List<int>();
                            for (int a = 0; a < Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind.Count; a++)
                            {
                                int ind = bar_inds.IndexOf(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                    bar_nums.Add(1);
                                }
                                else
                                {
                                    bar_nums[ind] += 1;
                                }
                                ind = bar_inds.IndexOf(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                    bar_nums.Add(Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edgebarnumber[a] - 2);
                                }
                                else
                                {
                                    bar_nums[ind] += Data_Static.frame_Sections.Rectangulars[Secti].Rect_Rebar.Edgebarnumber[a] - 2;
                                }

                            }
                            for (int a = 0; a < bar_inds.Count; a++)
                            {
                                txt = txt + "_" + bar_nums[a] + "B" + configuration.rebars[bar_inds[a]].Name;
                            }
                        }
                    }
                    break;
                // Circular sections print "D" and the diameter times 100. The same circular and
                // rectangular rebar segments follow, read from the circular section's own
                // Circ_Rebar and Rect_Rebar.
                case 9:
                    Secti = Data_Static.frame_Sections.Circular.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        txt = "D" + Data_Static.frame_Sections.Circular[Secti].Diameter * 100;
                        if (Data_Static.frame_Sections.Circular[Secti].Circ_Rebar != null)
                        {
                            txt = txt + "_" + Data_Static.frame_Sections.Circular[Secti].Circ_Rebar.Barnumber + "C" + configuration.rebars[Data_Static.frame_Sections.Circular[Secti].Circ_Rebar.Bar_ind].Name;
                        }
                        if (Data_Static.frame_Sections.Circular[Secti].Rect_Rebar != null)
                        {
                            List<int> bar_inds = new List<int>();
                            List<int> bar_nums = new List<int>();
                            for (int a = 0; a < Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Corner_bar_ind.Count; a++)
                            {
                                int ind = bar_inds.IndexOf(Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Corner_bar_ind[a]);
                                    bar_nums.Add(1);
                                }
                                else
                                {
                                    bar_nums[ind] += 1;
                                }
                                ind = bar_inds.IndexOf(Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                if (ind == -1)
                                {
                                    bar_inds.Add(Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Edge_bar_ind[a]);
                                    bar_nums.Add(Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Edgebarnumber[a] - 2);
                                }
                                else
                                {
                                    bar_nums[ind] += Data_Static.frame_Sections.Circular[Secti].Rect_Rebar.Edgebarnumber[a] - 2;
                                }

                            }
                            for (int a = 0; a < bar_inds.Count; a++)
                            {
                                txt = txt + "_" + bar_nums[a] + "B" + configuration.rebars[bar_inds[a]].Name;
                            }
                        }
                    }
                    break;
                // Searches only others and appends "_SD" to the width-by-height text.
                case 13:
                    Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        txt = Data_Static.frame_Sections.others[Secti].Width * 100 + "X" + Data_Static.frame_Sections.others[Secti].Height * 100 + "_SD";
                    }
                    break;
                // I-profile labels start with height and web thickness, then describe the flanges
                // as compactly as their equality allows.
                case 1:
                    Secti = Data_Static.frame_Sections.Perfil_I.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        txt = "H" + Data_Static.frame_Sections.Perfil_I[Secti].Height * 100 + "WT" + Data_Static.frame_Sections.Perfil_I[Secti].Web_Thick*100;
                        // Equal top and bottom widths (compared with exact double equality)
                        // collapse to one "_FW" value, and equal thicknesses collapse further to
                        // one "_FT". Any difference in width prints all four flange values.
                        if (Data_Static.frame_Sections.Perfil_I[Secti].Top_Width == Data_Static.frame_Sections.Perfil_I[Secti].Bot_Width)
                        {
                            txt += "_FW" + Data_Static.frame_Sections.Perfil_I[Secti].Top_Width * 100;
                            if (Data_Static.frame_Sections.Perfil_I[Secti].Top_Thick == Data_Static.frame_Sections.Perfil_I[Secti].Bot_Thick)
                            {
                                txt += "_FT" + Data_Static.frame_Sections.Perfil_I[Secti].Top_Thick * 100;
                            }
                            else
                            {
                                txt += "_TFT" + Data_Static.frame_Sections.Perfil_I[Secti].Top_Thick * 100; 
                                txt += "_BFT" + Data_Static.frame_Sections.Perfil_I[Secti].Bot_Thick * 100;
                            }
                        }
                        else
                        {
                            txt += "_TFW" + Data_Static.frame_Sections.Perfil_I[Secti].Top_Width * 100;
                            txt += "_TFT" + Data_Static.frame_Sections.Perfil_I[Secti].Top_Thick * 100;
                            txt += "_BFW" + Data_Static.frame_Sections.Perfil_I[Secti].Bot_Width * 100;
                            txt += "_BFT" + Data_Static.frame_Sections.Perfil_I[Secti].Bot_Thick * 100;
                        }
                    }
                    break;
                // Any other code checks only others and returns the fixed text "Not readed" on a
                // match, otherwise "".
                default:
                    Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1) txt = "Not readed";
                    break;
            }
            return txt;
        }
        /// <summary>
        /// Returns a new Frame_Section_other filled from the stored section named Prop_name, giving
        /// callers one common shape for every section kind. The list searched follows the same type
        /// codes as Get_Section_information, and the result is null when nothing matches.
        /// </summary>
        public Frame_Section_other Get_Section_other(string Prop_name, int Prop_type) 
        {
            Frame_Section_other current_sect = null;
            int Secti;
            switch (Prop_type)
            {
                // As in the label method, this code falls back to others when the rectangular
                // search fails.
                case 35:
                    Secti = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        current_sect = new Frame_Section_other(Data_Static.frame_Sections.Rectangulars[Secti].Name, Data_Static.frame_Sections.Rectangulars[Secti].Width, Data_Static.frame_Sections.Rectangulars[Secti].Height, Data_Static.frame_Sections.Rectangulars[Secti].Area, Data_Static.frame_Sections.Rectangulars[Secti].Min_Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Max_Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Type); 
                        
                    }
                    else
                    {
                        Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                        if (Secti != -1) current_sect = new Frame_Section_other(Data_Static.frame_Sections.others[Secti].Name, Data_Static.frame_Sections.others[Secti].Width, Data_Static.frame_Sections.others[Secti].Height, Data_Static.frame_Sections.others[Secti].Area, Data_Static.frame_Sections.others[Secti].Min_Quantity,
                                Data_Static.frame_Sections.others[Secti].Max_Quantity, Data_Static.frame_Sections.others[Secti].Quantity, Data_Static.frame_Sections.others[Secti].Type);
                    }
                    break;
                // Unlike the code above, this case has no fallback to others.
                case 8:
                    Secti = Data_Static.frame_Sections.Rectangulars.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        current_sect = new Frame_Section_other(Data_Static.frame_Sections.Rectangulars[Secti].Name, Data_Static.frame_Sections.Rectangulars[Secti].Width, Data_Static.frame_Sections.Rectangulars[Secti].Height, Data_Static.frame_Sections.Rectangulars[Secti].Area, Data_Static.frame_Sections.Rectangulars[Secti].Min_Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Max_Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Quantity, Data_Static.frame_Sections.Rectangulars[Secti].Type);
                    }
                    break;
                // Circular sections have no separate width and height, so Diameter is passed for
                // both.
                case 9:
                    Secti = Data_Static.frame_Sections.Circular.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        current_sect = new Frame_Section_other(Data_Static.frame_Sections.Circular[Secti].Name, Data_Static.frame_Sections.Circular[Secti].Diameter, Data_Static.frame_Sections.Circular[Secti].Diameter, Data_Static.frame_Sections.Circular[Secti].Area, Data_Static.frame_Sections.Circular[Secti].Min_Quantity, Data_Static.frame_Sections.Circular[Secti].Max_Quantity, Data_Static.frame_Sections.Circular[Secti].Quantity,Data_Static.frame_Sections.Circular[Secti].Type);
                    }
                    break;
                case 13:
                    Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        current_sect = new Frame_Section_other(Data_Static.frame_Sections.others[Secti].Name, Data_Static.frame_Sections.others[Secti].Width, Data_Static.frame_Sections.others[Secti].Height, Data_Static.frame_Sections.others[Secti].Area, Data_Static.frame_Sections.others[Secti].Min_Quantity,
                            Data_Static.frame_Sections.others[Secti].Max_Quantity, Data_Static.frame_Sections.others[Secti].Quantity, Data_Static.frame_Sections.others[Secti].Type);
                    }
                    break;
                // I-profiles pass Top_Width as the width and call the five-argument constructor
                // with a final 0. The quantity and type values passed in the other cases are not
                // passed here.
                case 1:
                    Secti = Data_Static.frame_Sections.Perfil_I.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1)
                    {
                        current_sect = new Frame_Section_other(Data_Static.frame_Sections.Perfil_I[Secti].Name, Data_Static.frame_Sections.Perfil_I[Secti].Top_Width, Data_Static.frame_Sections.Perfil_I[Secti].Height, Data_Static.frame_Sections.Perfil_I[Secti].Area, 0);
                    }
                    break;
                // Unknown codes search others only.
                default:
                    Secti = Data_Static.frame_Sections.others.FindIndex(sect => sect.Name == Prop_name);
                    if (Secti != -1) current_sect = new Frame_Section_other(Data_Static.frame_Sections.others[Secti].Name, Data_Static.frame_Sections.others[Secti].Width, Data_Static.frame_Sections.others[Secti].Height, Data_Static.frame_Sections.others[Secti].Area, Data_Static.frame_Sections.others[Secti].Min_Quantity,
                            Data_Static.frame_Sections.others[Secti].Max_Quantity, Data_Static.frame_Sections.others[Secti].Quantity, Data_Static.frame_Sections.others[Secti].Type);
                    break;
            }

            return current_sect; // Devuelve null si no se encuentra un objeto en Data_Static que coincida
        }


    }

    /// <summary>
    /// Catalog of area sections split into walls, floors and ramps. Unlike the frame lookup, its
    /// search hands back the stored object itself rather than a new one.
    /// </summary>
    [Serializable]
    public class Area_Sections
    {
        public List<Area_Section_Wall> Walls = new List<Area_Section_Wall>();
        public List<Area_Section_Floor> Floors = new List<Area_Section_Floor>();
        public List<Area_Section_Ramp> Ramps = new List<Area_Section_Ramp>();
        /// <summary>
        /// Looks Prop_name up in walls, then floors, then ramps, and returns the first match, so a
        /// name present in several lists resolves to the wall first, then the floor. Because the
        /// stored instance is returned, changes to it alter the Data_Static entry.
        /// </summary>
        public Area_Section Get_Section_other(string Prop_name)
        {
            Area_Section current_sect = null;
            // The loop body runs exactly once; the loop exists so that break can skip the
            // remaining searches once a match is found.
            for (int a = 0; a < 1; a++)
            {
                int Secti = Data_Static.area_Sections.Walls.FindIndex(sect => sect.name == Prop_name);
                if (Secti != -1)
                {
                    current_sect = Data_Static.area_Sections.Walls[Secti];
                    break;
                }
                Secti = Data_Static.area_Sections.Floors.FindIndex(sect => sect.name == Prop_name);
                if (Secti != -1)
                {
                    current_sect = Data_Static.area_Sections.Floors[Secti];
                    break;
                }
                Secti = Data_Static.area_Sections.Ramps.FindIndex(sect => sect.name == Prop_name);
                if (Secti != -1)
                {
                    current_sect = Data_Static.area_Sections.Ramps[Secti];
                    break;
                }

            }
            return current_sect; // Devuelve null si no se encuentra un objeto en Data_Static que coincida
        }
    }
    /// <summary>
    /// Shared shape for all area sections. The subclasses below add no fields, so only the runtime
    /// type and the list holding an instance tell a wall, floor or ramp apart.
    /// </summary>
    [Serializable]
    public class Area_Section
    {        
        public string name;
        public double thickness;

    }
    [Serializable]
    public class Area_Section_Wall : Area_Section
    {
    }
    [Serializable]
    public class Area_Section_Floor : Area_Section
    {        
    }
    [Serializable]
    public class Area_Section_Ramp : Area_Section
    {
    }

    /// <summary>
    /// Rebar size whose bend, straight-extension and anchorage lengths all derive from Diam through
    /// the Set_ methods. AT_L, AC_L and the length limits keep their initializer values until one
    /// of those methods runs.
    /// </summary>
    [Serializable]
    public class ZENLELIX_Rebar : IEquatable<ZENLELIX_Rebar>, ICloneable
    {
        public string Name;
        public double Diam;
        public double Area;
        public double Bd_L;
        public double SE_L;
        public double Bd_T;
        public double SE_T;
        public double AT_L = 0.3;
        public double AC_L = 0.3;
        public double Minimun_lenght = 0.5;
        public double Maximum_lenght = 12;
        public List<string> alternative_names = new List<string>();
        /// <summary>
        /// Leaves Diam, Area and the bend lengths at 0 and the anchorage lengths and limits at
        /// their initializers; Default recomputes them from Diam.
        /// </summary>
        public ZENLELIX_Rebar() { }
        /// <summary>
        /// Computes Area from Diam, then every derived length. Minimun_lenght is set after
        /// Set_Anchor_lengt because it reads AT_L and AC_L; set earlier, it would take the 0.3
        /// initializers. This overload uses the larger anchorage length alone, so Diam 0.016 gives
        /// 0.8. The other overload and Default also compare against the round bar length.
        /// </summary>
        public ZENLELIX_Rebar(string name, double diam)
        {
            Name = name;
            Diam = diam;
            alternative_names.Add(Name);
            Set_Area();
            Set_Bd_L();
            Set_SE_L();
            Set_Bd_T();
            Set_SE_T();
            Set_Anchor_lengt();
            Minimun_lenght = Math.Max(AC_L, AT_L);
            Maximum_lenght = Detailing.Parameters.beam_Maximum_Bar_Lenght;
        }
        /// <summary>
        /// Keeps the given area instead of calling Set_Area, so Area need not match Diam. A later
        /// call to Default overwrites it with the computed value.
        /// </summary>
        public ZENLELIX_Rebar(string name, double area, double diam)
        {
            Name = name;
            Diam = diam;
            Area = area;
            alternative_names.Add(Name);
            Set_Bd_L();
            Set_SE_L();
            Set_Bd_T();
            Set_SE_T();
            Set_Anchor_lengt();
            Minimun_lenght = Math.Max(Math.Max(AC_L, AT_L), Detailing.Parameters.beam_Round_Bar_Lenght);
            Maximum_lenght = Detailing.Parameters.beam_Maximum_Bar_Lenght;
        }
        /// <summary>
        /// Recomputes every derived value from Diam, replacing any area, lengths or limits set by
        /// hand. Minimun_lenght becomes the largest of both anchorage lengths and
        /// Detailing.Parameters.beam_Round_Bar_Lenght.
        /// </summary>
        public void Default()
        {
            Set_Area();
            Set_Bd_L();
            Set_SE_L();
            Set_Bd_T();
            Set_SE_T();
            Set_Anchor_lengt();
            Minimun_lenght = Math.Max(Math.Max(AC_L, AT_L), Detailing.Parameters.beam_Round_Bar_Lenght);
            Maximum_lenght = Detailing.Parameters.beam_Maximum_Bar_Lenght;
        }
        /// <summary>
        /// Uses three bands: below 0.028 the length is 6 diameters, below 0.040 it is 8, otherwise
        /// 10. Diam 0.020 gives about 0.12 and Diam 0.032 about 0.256, while exactly 0.040 falls in
        /// the 10-diameter band.
        /// </summary>
        public void Set_Bd_L()
        {
            if (Diam < 0.028) { Bd_L = 6 * Diam; }
            else if (Diam < 0.040) { Bd_L = 8 * Diam; }
            else { Bd_L = 10 * Diam;
            }
        }
        /// <summary>
        /// Always 12 diameters, for example about 0.24 for Diam 0.020.
        /// </summary>
        public void Set_SE_L()
        {
            SE_L = 12 * Diam;
        }
        /// <summary>
        /// Below 0.040 the length is 4 diameters; from 0.040 upward it is 6.
        /// </summary>
        public void Set_Bd_T()
        {
            if (Diam < 0.040) { Bd_T = 4 * Diam; }
            else{ Bd_T = 6 * Diam;  }
        }
        /// <summary>
        /// Never less than 0.075: Diam 0.010 gives 6 × 0.010 = 0.06, which is raised to 0.075,
        /// while Diam 0.016 gives 0.096.
        /// </summary>
        public void Set_SE_T()
        {
            SE_T = Math.Max(6 * Diam, 0.075);
            
        }
        /// <summary>
        /// Both anchorage lengths are 50 diameters, so Diam 0.020 gives 1.0 for each.
        /// </summary>
        public void Set_Anchor_lengt()
        {
            AT_L = Diam * 50;
            AC_L = Diam * 50;
        }
        /// <summary>
        /// Circle area from the diameter: Diam 0.020 gives about 0.000314.
        /// </summary>
        public void Set_Area()
        {
            Area = Diam * Diam * Math.PI / 4.0;
        }
        /// <summary>
        /// Compares name, diameter, area and the four bend and extension lengths with exact
        /// equality. Anchorage lengths, length limits and alternative_names are ignored, so two
        /// rebars that differ only there count as equal. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public bool Equals(ZENLELIX_Rebar rebar)
        {
            return Name == rebar.Name && Diam == rebar.Diam && Area == rebar.Area && Bd_L == rebar.Bd_L && SE_L == rebar.SE_L && Bd_T == rebar.Bd_T && SE_T == rebar.SE_T;
        }
        /// <summary>
        /// Field-by-field copy that gives the new rebar its own alternative_names list, so adding a
        /// name to one does not change the other.
        /// </summary>
        public ZENLELIX_Rebar Duplicate()
        {
            return new ZENLELIX_Rebar
            {
                Name= Name,
                Diam = Diam,
                Area = Area,
                Bd_L = Bd_L,
                SE_L = SE_L,
                Bd_T = Bd_T,
                SE_T = SE_T,
                AT_L = AT_L,
                AC_L = AC_L,
                Minimun_lenght = Minimun_lenght,
                Maximum_lenght = Maximum_lenght,
                alternative_names = alternative_names.ToList(),
            };
        }

        /// <summary>
        /// Shallow copy: unlike Duplicate, the clone shares the same alternative_names list with
        /// the original.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
    /// <summary>
    /// Story level with its elevation, an axis-aligned bounding box read by
    /// Grid_System_Cartesian.Set_Max, and per-story element and pier result collections.
    /// </summary>
    [Serializable]
    public class Story : IEquatable<Story>, ICloneable
    {

        public string Name;
        public bool draw = true;
        public double Elevation;        
        public double minX;
        public double minY;
        public double minZ;
        public double maxX;
        public double maxY;
        public double maxZ;
        public Liststoryswall wallselements = new Liststoryswall();
        public Liststoryscolumn columnsconcreteelements = new Liststoryscolumn();
        public Liststorysbeam beamsconcreteelements = new Liststorysbeam();

        public Liststoryscolumn colelement = new Liststoryscolumn();
        public Liststoryscolumn beamelement = new Liststoryscolumn();
        public List<Pier_result> pier_Results = new List<Pier_result>();

        public Story() { }
        public Story(string name, double elevation)
        {
            Name = name;
            Elevation = elevation;
        }
        /// <summary>
        /// The height argument is stored as Elevation, and the six bounds fill the box.
        /// </summary>
        public Story(string name, double height, double min_x, double min_y, double min_z, double max_x, double max_y, double max_z)
        {
            Name = name;
            Elevation = height;
            minX = min_x;
            minY = min_y;
            minZ = min_z;
            maxX = max_x;
            maxY = max_y;
            maxZ = max_z;
        }
        /// <summary>
        /// Two stories are equal when name and elevation match exactly; bounds and element
        /// collections are ignored. A null argument throws NullReferenceException.
        /// </summary>
        public bool Equals(Story Story)
        {
            return Name == Story.Name && Elevation == Story.Elevation;
        }
        /// <summary>
        /// Shallow copy: reference-typed members such as pier_Results are shared with the original,
        /// so adding a result through either object shows in both.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
    /// <summary>
    /// Named grid line at a single ordinate; equality requires both name and ordinate to match
    /// exactly.
    /// </summary>
    [Serializable]
    public class Grid_ZENLELIX : IEquatable<Grid_ZENLELIX>, ICloneable
    {
        public string Name;
        public double Ordinate;
        public Grid_ZENLELIX() { }        
        public Grid_ZENLELIX(string name, double ordinate)
        {
            Name = name;
            Ordinate = ordinate;
        }

        public bool Equals(Grid_ZENLELIX grid)
        {
            return Name == grid.Name && Ordinate == grid.Ordinate;
        }
        /// <summary>
        /// The only fields are a string and a double, so a memberwise copy needs nothing deeper.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
    /// <summary>
    /// Grid system holding the grid line lists and a model-wide bounding box that Set_Max computes.
    /// </summary>
    [Serializable]
    public class Grid_System_Cartesian
    {
        public double Xo;
        public double Yo;
        public double Zo;
        public double RZ;
        public double Ry;
        public double Rx;
        public List<Grid_ZENLELIX> GridsX = new List<Grid_ZENLELIX>();
        public List<Grid_ZENLELIX> GridsY = new List<Grid_ZENLELIX>();
        public List<Grid_ZENLELIX> Storys = new List<Grid_ZENLELIX>();
        public double minX;
        public double minY;
        public double minZ;
        public double maxX;
        public double maxY;
        public double maxZ;
        public Grid_System_Cartesian() { }
        /// <summary>
        /// Resets the box to ±999999 and widens it with each story in Detailing.Data_Static.Storys,
        /// not with this class's own Storys grid list. With no stories the box stays inverted, with
        /// min 999999 above max -999999. Example: stories with minX -2 and 0 and maxX 10 and 15
        /// give minX -2 and maxX 15. Coordinates beyond ±999999 in the other direction never move
        /// the sentinel.
        /// </summary>
        public void Set_Max()
        {
            minX = 999999;
            minY = 999999;
            minZ = 999999;
            maxX = -999999;
            maxY = -999999;
            maxZ = -999999;
            for (int a = 0; a < Detailing.Data_Static.Storys.Count; a++) 
            { 
                if (minX > Detailing.Data_Static.Storys[a].minX)
                {
                    minX = Detailing.Data_Static.Storys[a].minX;
                }
                if (minY > Detailing.Data_Static.Storys[a].minY)
                {
                    minY = Detailing.Data_Static.Storys[a].minY;
                }
                if (minZ > Detailing.Data_Static.Storys[a].minZ)
                {
                    minZ = Detailing.Data_Static.Storys[a].minZ;
                }
                if (maxX <Detailing.Data_Static.Storys[a].maxX )
                {
                    maxX = Detailing.Data_Static.Storys[a].maxX;
                }
                if (maxY < Detailing.Data_Static.Storys[a].maxY)
                {
                    maxY = Detailing.Data_Static.Storys[a].maxY;
                }
                if ( maxZ < Detailing.Data_Static.Storys[a].maxZ)
                {
                    maxZ = Detailing.Data_Static.Storys[a].maxZ;
                }
            }

        }
    }

    /// <summary>
    /// Reference to a frame section by name and type code. Equals ignores Type_desing, and Clone is
    /// a plain memberwise copy of the three fields.
    /// </summary>
    public class Frame_section: IEquatable<Frame_section>, ICloneable
    {
        public string Name;
        public int Typesection;
        public int Type_desing;
        public Frame_section() { }
        public Frame_section(string name, int typesection)
        {
            Name = name;
            Typesection = typesection;            
        }
        public bool Equals(Frame_section sect)
        {
            return Name == sect.Name && Typesection == sect.Typesection;
        }
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
}
