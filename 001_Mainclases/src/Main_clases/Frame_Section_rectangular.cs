using System.Collections.Generic;
using System;

namespace Main_clases
{
    /// <summary>
    /// Estructura de datos que almacena toda la sección de un elemento rectangular, columna o viga
    /// </summary>
    [Serializable]
    public class Frame_Section_rectangular : IEquatable<Frame_Section_rectangular>, ICloneable
    {
        /// <summary>
        /// Nombre de la sección
        /// </summary>
        public string Name;
        /// <summary>
        /// Ancho
        /// </summary>
        public double Width;
        /// <summary>
        /// Altura
        /// </summary>
        public double Height;
        /// <summary>
        /// Recubrimiento libre, sin uso actual
        /// </summary>
        public double Cover;
        /// <summary>
        /// Recubrimiento superior
        /// </summary>
        public double Cover_T;
        /// <summary>
        /// Recubrimiento inferior
        /// </summary>
        public double Cover_B;
        /// <summary>
        /// Recubrimiento derecho
        /// </summary>
        public double Cover_R;
        /// <summary>
        /// Recubrimiento izquierdo
        /// </summary>
        public double Cover_L;
        /// <summary>
        /// Refuerzo Rectangular de la sección en caso de existir, use Frame_Section_rectangular.Set_Rect_Rebar() ó Frame_Section_rectangular.Set_Rect_Rebar_Beam()
        /// </summary>
        public Rect_Rebar Rect_Rebar;
        /// <summary>
        /// Refuerzo circular de la sección en caso de existir, use  Frame_Section_rectangular.Set_Circ_Rebar()
        /// </summary>
        public Circ_Rebar Circ_Rebar;
        /// <summary>
        /// Área de la sección
        /// </summary>
        public double Area;
        /// <summary>
        /// Área mínima de refuerzo;
        /// </summary>
        public double Min_Quantity;
        /// <summary>
        /// Área máxima de refuerzo longitudinal a compresión
        /// </summary>
        public double Max_Quantity;
        /// <summary>
        /// Área de refuerzo actual de la sección como se identifica en Rect_Rebar y Circ_Rebar
        /// </summary>
        public double Quantity;
        /// <summary>
        /// Tipo utilizado para poder identificar el tipo de elemento por una cuestión de edición en los sistemas de lista
        /// </summary>
        public int Type;
        /// <summary>
        /// Tipo utilizado para poder identificar el tipo de elemento por una cuestión de edición en Revit
        /// </summary>
        public int Type_revit;
        /// <summary>
        /// Width, Height and Diameter are rounded to this many decimals so that equal inputs give
        /// equal areas and sections.
        /// </summary>
        private int decimales = 4;

        /// <summary>
        /// Inicializador vacío utilizado con objetivos de clonación
        /// </summary>
        public Frame_Section_rectangular()
        {
        }

        /// <summary>
        /// Inicializa con los parámetros requeridos por las funciones de la API para reforzar manualmente
        /// </summary>
        /// <param name="name"></param>
        /// <param name="width"></param>
        /// <param name="height"></param>
        /// <param name="type"></param>
        /// <param name="cover_top"></param>
        /// <param name="cover_bot"></param>
        /// <param name="cover_right"></param>
        /// <param name="cover_left"></param>
        public Frame_Section_rectangular(string name,double width,double height,int type, double cover_top, double cover_bot, double cover_right, double cover_left)
        {
            Name = name;
            Width = Math.Round(width, decimales);
            Height = Math.Round(height, decimales);
            Type = type;
            Area = Width * Height;
            // Cover is set only when top and bottom covers match; otherwise it keeps its previous
            // value.
            if (cover_bot == cover_top)
            {
                Cover = cover_top;
            }
            Cover_T = cover_top;
            Cover_B = cover_bot;
            Cover_R = cover_right;
            Cover_L = cover_left;
            //Define la cuantía mínima y máxima según el tipo de elemento
            Set_MinMax_Quantity();
        }

        /// <summary>
        /// constructor rápido para columna con sección rectangular y recubrimiento simétrico
        /// </summary>
        /// <param name="name"></param>
        /// <param name="width"></param>
        /// <param name="height"></param>
        /// <param name="cover"></param>
        /// <param name="type"></param>
        public Frame_Section_rectangular(string name, double width, double height, double cover, int type)
        {
            Name = name;
            Width = Math.Round(width, decimales);
            Height = Math.Round(height, decimales);
            Set_Cover(cover);
            Type = type;
            Area = Width * Height;
            //Define la cuantía mínima y máxima según el tipo de elemento
            Set_MinMax_Quantity();
        }

        /// <summary>
        /// Crea una sección reforzada rectangular con la configuración usada por computador en las vigas, existen otras funciones para Frame_Section_rectangular.Set_Rect_Rebar() 
        /// </summary>
        /// <param name="Ind_Long"></param>
        public void Set_Rect_Rebar_Beam(int Ind_Long)
        {
            int Ind_tor = Detailing.Parameters.Beam_torsion_Rebar;
            int Ind_step = Detailing.Parameters.Beam_Tie_Rebar;
            int cTop = 0;
            int cBot = 0;
            int cTorsion = 2;

            double area = Detailing.configuration.rebars[Ind_Long].Area;
            // Uses the bar count that reaches Min_Quantity with at least 2 bars; e.g. Min_Quantity
            // 5.2 and bar area 2 give ceil(2.6) = 3 bars top and bottom.
            cTop = (int)Math.Max(Math.Ceiling(Min_Quantity / area), 2);
            cBot = cTop;

            // Sections at or above this height get a third torsion bar.
            if (Height >= Detailing.Parameters.beam_maximun_height_without)
            {
                cTorsion = 3;
            }

            // A to D are the bar corners inside the covers, counterclockwise from top left, with
            // the origin at the section centre.
            Points A = new Points(-Width / 2 + Cover_L, Height / 2 - Cover_T, true);
            Points B = new Points(-Width / 2 + Cover_L, -Height / 2 + Cover_B, true);
            Points C = new Points(Width / 2 - Cover_R, -Height / 2 + Cover_B, true);
            Points D = new Points(Width / 2 - Cover_R, +Height / 2 - Cover_T, true);
            this.Rect_Rebar = new Rect_Rebar(A, B, C, D, Ind_Long, Ind_Long, Ind_tor,  Ind_Long, Ind_Long, cTop, cBot, cTorsion, Ind_step);
            Set_Quantity();
        }

        /// <summary>
        /// Similar a la funcion anterior, pero con la capacidad de elegir las barras por el algoritmo de busqueda
        /// </summary>
        /// <param name="ind"></param>
        public void Set_Rect_Rebar_Beam(List<int> ind)
        {
            int Ind_tor = Detailing.Parameters.Beam_torsion_Rebar;
            int Ind_step = Detailing.Parameters.Beam_Tie_Rebar;
            int cTop = 0;
            int cBot = 0;
            int cTorsion = 2;
            int Ind_Long = 0;
            for (int i = 0; i < ind.Count; i++)
            {
                double area = Detailing.configuration.rebars[ind[i]].Area;
                int val = (int)Math.Max(Math.Ceiling(Min_Quantity / area), 2);
                // Keeps the candidate needing the most bars, taking the first entry when counts
                // tie; an empty list leaves Ind_Long at 0 with cTop and cBot at 0.
                if(i == 0||cTop < val)
                {
                    Ind_Long = ind[i];
                    cTop = val;
                    cBot = cTop;
                }
            }
            if (Height >= Detailing.Parameters.beam_maximun_height_without)
            {
                cTorsion = 3;
            }

            Points A = new Points(-Width / 2 + Cover_L, Height / 2 - Cover_T, true);
            Points B = new Points(-Width / 2 + Cover_L, -Height / 2 + Cover_B, true);
            Points C = new Points(Width / 2 - Cover_R, -Height / 2 + Cover_B, true);
            Points D = new Points(Width / 2 - Cover_R, +Height / 2 - Cover_T, true);
            this.Rect_Rebar = new Rect_Rebar(A, B, C, D, Ind_Long, Ind_Long, Ind_tor, Ind_Long, Ind_Long, cTop, cBot, cTorsion, Ind_step);
            Set_Quantity();
        }

        /// <summary>
        /// Esta función está pensada para elementos como columnas, pero no utilizan realmente el uso de ganchos, bien podría usarse también con vigas
        /// </summary>
        /// <param name="cTop"></param>
        /// <param name="cBot"></param>
        /// <param name="cTorsion"></param>
        /// <param name="corner_top_bar_ind"></param>
        /// <param name="corner_bot_bar_ind"></param>
        /// <param name="torsion_bar_ind"></param>
        /// <param name="edge_top_bar_ind"></param>
        /// <param name="edge_bot_bar_ind"></param>
        /// <param name="tie_bar_ind"></param>
        public void Set_Rect_Rebar_Beam(int cTop, int cBot, int cTorsion, int corner_top_bar_ind, int corner_bot_bar_ind, int torsion_bar_ind, int edge_top_bar_ind, int edge_bot_bar_ind, int tie_bar_ind)
        {
            Points A = new Points(-Width / 2 + Cover_L, Height / 2 - Cover_T, true);
            Points B = new Points(-Width / 2 + Cover_L, -Height / 2 + Cover_B, true);
            Points C = new Points(Width / 2 - Cover_R, -Height / 2 + Cover_B, true);
            Points D = new Points(Width / 2 - Cover_R, +Height / 2 - Cover_T, true);
            // cTop and cBot are passed in the same order as the other overloads.
            this.Rect_Rebar = new Rect_Rebar(A, B, C, D, corner_top_bar_ind, corner_bot_bar_ind, torsion_bar_ind, edge_top_bar_ind, edge_bot_bar_ind, cTop, cBot, cTorsion, tie_bar_ind);
            Set_Quantity();
        }
        
        /// <summary>
        /// Inicialización con los parámetros requeridos por la API para crear el refuerzo de forma rápida, usa nombres de las barras y no el indice
        /// </summary>
        /// <param name="edge_bar"></param>
        /// <param name="NumberR3Bars"></param>
        /// <param name="NumberR2Bars"></param>
        /// <param name="corner_bar"></param>
        /// <param name="tie_bar"></param>
        public void Set_Rect_Rebar(string edge_bar, int NumberR3Bars, int NumberR2Bars, string corner_bar, string tie_bar)
        {
            // FindIndex returns -1 when no bar has the name; that -1 is passed on unchecked.
            int edge_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(edge_bar));
            int corner_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(corner_bar));
            int tie_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(tie_bar));
            this.Rect_Rebar = new Rect_Rebar(edge_ind, NumberR3Bars, NumberR2Bars, corner_ind, Width - Cover_L - Cover_R, Height - Cover_B - Cover_T, tie_ind);
            Set_Quantity();
        }

        /// <summary>
        /// Refuerzo manual de la sección con estribos espirales
        /// </summary>
        /// <param name="bar"></param>
        /// <param name="barnumber"></param>
        /// <param name="tie_bar"></param>
        public void Set_Circ_Rebar(string bar, int barnumber, string tie_bar)
        {
            int bar_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(bar));
            int tie_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(tie_bar));
            // A circle inscribed in a rectangle uses the smaller clear dimension as its diameter.
            this.Circ_Rebar = new Circ_Rebar(bar_ind, barnumber, Math.Min(Width - Cover_L - Cover_R, Height - Cover_B - Cover_T), tie_ind);
            Set_Quantity();
        }
        
        /// <summary>
        /// Ajusta el recubrimiento de toda la sección al mismo valor en todas las direcciones
        /// </summary>
        /// <param name="cover"></param>
        public void Set_Cover(double cover)
        {
            Cover = cover;
            Cover_T = cover;
            Cover_B = cover;
            Cover_R = cover;
            Cover_L = cover;
        }

        /// <summary>
        /// Define el ares de refuerzo mínimo y máximo
        /// </summary>
        public void Set_MinMax_Quantity()
        {
            // Only types 1 and 2 set limits; any other Type leaves both values unchanged. Both
            // types use the column maximum.
            switch (Type)//1 for types of columns and 2 for types of beams
            {
                case 1:
                    Min_Quantity = Area * Detailing.Parameters.cuantiaminimacol;
                    Max_Quantity = Area * Detailing.Parameters.cuantiamaximacol;
                    break;
                case 2:
                    Min_Quantity = Area * Detailing.Parameters.cuantiaminimavigas;
                    Max_Quantity = Area * Detailing.Parameters.cuantiamaximacol;
                    break;
            }

        }

        /// <summary>
        /// Define un mensaje de advertencia por el refuerzo requerido
        /// </summary>
        /// <returns></returns>
        public string WarningQuantity()
        {
            string window = "";
            // Limits and quantity are recomputed first so the warning reflects the current
            // reinforcement.
            Set_MinMax_Quantity();
            Set_Quantity();
            // Quantity is a ratio of area, so the limits are divided by Area before comparison. If
            // both checks pass, the maximum message replaces the minimum one.
            if (Quantity < Min_Quantity / Area)
            {
                window = "LESS THAN MINIMUM QUANTITY";
            }
            if (Quantity > Max_Quantity / Area)
            {
                window = "MORE THAN MAXIMUM QUANTITY";
            }
            return window;
        }

        /// <summary>
        /// Define el valor actual del refuerzo longitudinal
        /// </summary>
        public void Set_Quantity()
        {
            // A ratio of reinforcement area to section area; both rebar objects can contribute,
            // and a null one is skipped by its catch.
            Quantity = 0;
            switch (Type)//1 for types of columns, and 2 for types of beams
            {
                case 1:
                    try
                    {
                        Quantity += this.Rect_Rebar.Reinforce_area / Area;
                    }
                    catch
                    {
                    }
                    try
                    {
                        Quantity += this.Circ_Rebar.Reinforce_area / Area;
                    }
                    catch
                    {
                    }
                    break;
                case 2:
                    try
                    {
                        // For beams the lesser of top and bottom steel is used as the ratio.
                        Quantity += Math.Min(this.Rect_Rebar.Reinforce_area_Bot ,this.Rect_Rebar.Reinforce_area_Top) / Area;
                    }
                    catch
                    {
                    }
                    break;
            }
        }

        /// <summary>
        /// Indispensable para comparaciones de las listas
        /// </summary>
        public bool Equals(Frame_Section_rectangular sect)
        {
            // Sections are equal by name alone, so two sections with the same name but different
            // dimensions compare equal.
            return Name == sect.Name;
        }

        public object Clone()
        {
            // Shallow copy: the clone shares the Rect_Rebar and Circ_Rebar objects.
            return this.MemberwiseClone();
        }
    }
}
