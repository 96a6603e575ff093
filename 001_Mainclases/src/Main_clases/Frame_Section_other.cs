/*
 * Describes a generic frame section by width, height, cover, bar index and area. Type tells a
 * column (1) from a beam (2). Width and height passed to a constructor are rounded to four
 * decimals, while area and the quantities are stored as given. Set_Min_Quantity derives the
 * minimum steel from Area and a column or beam minimum ratio in Parameters. Frame.Set_long reads
 * Area and Type from this table by Name, and Equals also compares Name only.
 */
using System;
using System.Collections.Generic;
using static Main_clases.Detailing;

namespace Main_clases
{
    [Serializable]
    public class Frame_Section_other:IEquatable<Frame_Section_other>, ICloneable
    {
        public int Type_revit;
        public string Name;
        public double Width;
        public double Height;
        public double Cover;
        public int Bar_ind;
        //calculated
        public double Area;
        public double Max_Quantity;
        public double Min_Quantity;
        //design_mesh
        public double Quantity;
        //bars
        public int Type; // 1= columns  2= beam   
        //phi
        public List<int> Tie_ind = new List<int>();

        int decimales = 4;

        
        public Frame_Section_other() {}
        /// <summary>
        /// Leaves Area at 0, so Set_Min_Quantity on a section built this way gives 0 until Area is
        /// assigned.
        /// </summary>
        public Frame_Section_other(string name, double width, double height, int type)
        {
            Name = name;
            Width = Math.Round(width, decimales);
            Height = Math.Round(height, decimales);
            Type = type;
        }       
        public Frame_Section_other(string name, double width, double height, double area, int type)
        {
            Name = name;
            Area = area;
            Width = Math.Round(width, decimales);
            Height = Math.Round(height, decimales);
            Type = type;
        }
        public Frame_Section_other(string name, double width, double height, double area, double min_quantity, double max_quantity, double quantity, int type)
        {
            Name = name;
            Width = Math.Round(width, decimales);
            Height = Math.Round(height, decimales);
            Area = area;
            Min_Quantity = min_quantity;
            Max_Quantity = max_quantity;
            Quantity = quantity;
            Type = type;
        }

        /// <summary>
        /// Handles only Type 1 and Type 2; any other Type leaves Min_Quantity unchanged. Example:
        /// Area 0.09 with a column ratio of 0.01 gives 0.0009.
        /// </summary>
        public void Set_Min_Quantity()
        {
            switch (Type)
            {
                case 1:
                    Min_Quantity = Area * Parameters.cuantiaminimacol;
                    break;
                case 2:
                    Min_Quantity = Area * Parameters.cuantiaminimavigas;
                    break;
            }
        }
        public void Set_Quantity()
        {
            
        }

        public bool Equals(Frame_Section_other sect)
        {
            return Name == sect.Name;
        }
        /// <summary>
        /// Shallow copy: the clone shares the same Tie_ind list as the source, so adding a tie
        /// index through one shows in the other.
        /// </summary>
        public object Clone()
        {
            return MemberwiseClone();
        }

    }
}
