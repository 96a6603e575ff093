using System;

namespace Main_clases
{
    /// <summary>
    /// Estructura de datos que almacena la sección de un elemento circular, es igual a la estructura rectangular, pero con algunas modificaciones para adaptarse a la sección circular
    /// </summary>
    [Serializable]
    public class Frame_Section_circular : IEquatable<Frame_Section_circular>, ICloneable
    {
        /// <summary>
        /// Nombre de la sección
        /// </summary>
        public string Name;
        /// <summary>
        /// Diámetro de la sección
        /// </summary>
        public double Diameter;
        /// <summary>
        /// Recubrimiento
        /// </summary>
        public double Cover;
        /// <summary>
        /// Refuerzo Rectangular de la sección en caso de existir, use Frame_Section_circular.Set_Rect_Rebar()
        /// </summary>
        public Rect_Rebar Rect_Rebar;
        /// <summary>
        /// Refuerzo circular de la sección en caso de existir, use  Frame_Section_circular.Set_Circ_Rebar()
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
        private int decimales = 4;

        /// <summary>
        /// Inicializador vacío utilizado con objetivos de clonación
        /// </summary>
        public Frame_Section_circular()
        {
        }

        /// <summary>
        /// Inicializador completo
        /// </summary>
        /// <param name="name"></param>
        /// <param name="diameter"></param>
        /// <param name="cover"></param>
        /// <param name="type"></param>
        public Frame_Section_circular(string name, double diameter, double cover, int type)
        {
            Name = name;
            Diameter = Math.Round(diameter, decimales);
            Cover = cover;
            Type = type;
            Area = Diameter * Diameter * Math.PI / 4;
            //Define la cuantía mínima y máxima según el tipo de elemento
            Set_MinMax_Quantity();
        }

        /// <summary>
        /// Refuerzo rectangular manual con nombres inscrito en la sección circular, sin posibilidad de introducir el índice directo
        /// </summary>
        /// <param name="edge_bar"></param>
        /// <param name="NumberR3Bars"></param>
        /// <param name="NumberR2Bars"></param>
        /// <param name="corner_bar"></param>
        /// <param name="tie_bar"></param>
        public void Set_Rect_Rebar(string edge_bar, int NumberR3Bars, int NumberR2Bars, string corner_bar, string tie_bar)
        {
            int edge_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(edge_bar));
            int corner_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(corner_bar));
            int tie_ind = Detailing.configuration.rebars.FindIndex(e => e.alternative_names.Contains(tie_bar));
            // The tie bend offset widens the usable radius for the corner bars.
            double bend_offset = Detailing.configuration.rebars[tie_ind].Bd_T / 2 + Detailing.configuration.rebars[tie_ind].Diam;
            // side is first the radius to the corner bar, then the square's half-side via r/√2,
            // then doubled; e.g. r = 0.2 gives about 0.283.
            double side = Diameter / 2 - Cover + Math.Sqrt((bend_offset * bend_offset) * 2) - bend_offset;
            side = Math.Sqrt((side * side) / 2);
            side *= 2;
            this.Rect_Rebar = new Rect_Rebar(edge_ind, NumberR3Bars, NumberR2Bars, corner_ind, side, side, tie_ind);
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
            // The tie diameter is the section diameter less the cover on both sides.
            this.Circ_Rebar = new Circ_Rebar(bar_ind, barnumber, Diameter - Cover * 2, tie_ind);
            Set_Quantity();
        }

        /// <summary>
        /// Define el ares de refuerzo mínimo y máximo
        /// </summary>
        public void Set_MinMax_Quantity()
        {
            // Same limits as in the rectangular section; only types 1 and 2 are set.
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
        /// Define el valor actual del refuerzo longitudinal
        /// </summary>
        public void Set_Quantity()
        {
            // Rect_Rebar and Circ_Rebar are both summed regardless of Type; a missing one is
            // skipped by its catch.
            Quantity = 0;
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
        }

        /// <summary>
        /// Define un mensaje de advertencia por el refuerzo requerido
        /// </summary>
        /// <returns></returns>
        public string WarningQuantity()
        {
            string window = "";
            Set_MinMax_Quantity();
            Set_Quantity();
            // Limits are divided by Area to compare as ratios; the maximum message replaces the
            // minimum one if both apply.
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
        /// Indispensable para comparaciones de las listas
        /// </summary>
        public bool Equals(Frame_Section_circular sect)
        {
            // Equality by name only, as in the rectangular section.
            return Name == sect.Name;
        }

        public object Clone()
        {
            // Shallow copy: the rebar objects are shared with the clone.
            return this.MemberwiseClone();
        }
    }
}
