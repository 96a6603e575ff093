/*
 * Describes an I-shaped steel section by top and bottom flange widths and thicknesses, web
 * thickness and height, each rounded to four decimals on construction. The short constructor
 * builds a symmetric profile that uses one thickness for both flanges and the web, and it leaves
 * Area at 0. The full constructor takes separate values in the order top width, bottom width, top
 * thickness, bottom thickness, web thickness, height, and stores the given Area unrounded.
 * Equality is by Name only, and Clone makes a shallow copy.
 */
using System;

namespace Main_clases
{
    [Serializable]
    public class Frame_Section_Perfil_I : IEquatable<Frame_Section_Perfil_I>, ICloneable
    {
        public int Type_revit;
        public string Name;
        //revit 
        public double Top_Width;
        public double Height;
        public double Bot_Width;
        public double Web_Thick;
        public double Top_Thick;
        public double Bot_Thick;
        //calculated
        public double Area;
        /// <summary>
        /// Number of decimal places used in rounding; for example, 0.123456 becomes 0.1235.
        /// </summary>
        int decimales = 4;
        public Frame_Section_Perfil_I() { }
        public Frame_Section_Perfil_I(string name, double T_width, double height, double thick)
        {
            Name = name;
            Top_Width = Math.Round(T_width, decimales);
            Bot_Width = Top_Width;
            Top_Thick = Math.Round(thick, decimales);
            Web_Thick = Top_Thick;
            Bot_Thick = Top_Thick;
            Height = Math.Round(height, decimales);
        }
        public Frame_Section_Perfil_I(string name, double T_width, double B_width, double T_thick, double B_thick, double W_thick, double height, double area)
        {
            Name = name;
            Area = area;
            Top_Width = Math.Round(T_width, decimales);
            Bot_Width = Math.Round(B_width, decimales);
            Top_Thick = Math.Round(T_thick, decimales);
            Web_Thick = Math.Round(W_thick, decimales);
            Bot_Thick = Math.Round(B_thick, decimales);
            Height = Math.Round(height, decimales);
        }

        public bool Equals(Frame_Section_Perfil_I sect)
        {
            return Name == sect.Name;
        }
        public object Clone()
        {
            return MemberwiseClone();
        }
    }
}
