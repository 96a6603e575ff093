using System.Collections.Generic;
using System.Drawing;

namespace TestCoreDrawer.JalneRia.Structures
{
    /// <summary>
    /// ESTRUCTURA: InfoStringer
    /// </summary>
    public struct InfoStringer
    {
        #region FIELDS

        /// <summary>
        /// Holds InfoTendon values too, since anchors and tendons use the same structure.
        /// </summary>
        public List<InfoTendon> Anchors;
        public double B1, B2, B3, B4;
        public double BeamLength;
        public double D1, D2, D3, D4, D5, D6;
        public string IdSection;
        public int IdStringer;
        public PointF InsertionPoint;
        public double Lateral_1, Lateral_2;
        public int NumberOfAnchors;
        public int NumberOfTendons;
        public List<InfoTendon> Tendons;
        #endregion

        #region AUXILIARY METHODS OF ESTRUCTURE

        /// <summary>
        /// Genera un lsitado con l ainformación precisa para los anchors.
        /// InfoAnchors es similar a InfoTendons
        /// </summary>
        /// <param name="StringerInfo">Información de la Vigueta.</param>
        /// <param name="Ydistance">Lista de cotas de los anchors</param>
        /// <returns></returns>
        public List<InfoTendon> GenAnchorsInfo(InfoStringer StringerInfo, double[] Ydistance)
        {
            List<InfoTendon> tempInfoAnchorList = new List<InfoTendon>();

            // One anchor per entry in Ydistance; an empty array gives an empty list, and a null
            // one throws.
            for (int i = 0; i < Ydistance.Length; i++)
            {
                InfoTendon tempAnchor = new InfoTendon();
                // The same prefix for every anchor, e.g. "S1" and stringer 2 give "S1_2_A_"; the
                // anchor number stays in IdTendon.
                string tempAnchorIdSection = StringerInfo.IdSection + "_" + StringerInfo.IdStringer + "_A_";
                tempAnchor.D1 = StringerInfo.D1;
                tempAnchor.Ydistance = Ydistance[i];
                // Numbers start at 1 in array order.
                tempAnchor.IdTendon = i + 1;
                tempAnchor.IdSection = tempAnchorIdSection;
                tempAnchor.InsertionPoint = StringerInfo.InsertionPoint;

                tempInfoAnchorList.Add(tempAnchor);
            }

            return tempInfoAnchorList;
        }

        /// <summary>
        /// Genera la información de la estructura de la vigueta a partir de los datos suministrados para
        /// el costado (lados) izquierdo/derecho, profundidad del tablero y espesor de la vigueta
        /// </summary>
        /// <param name="d1">Profundidad del lado izquierdo de la vigueta como la suma gruesor del tablero más grosor de la carpeta</param>
        /// <param name="d2">Profundidad de sección supreior igual al gruesor del tablero</param>
        /// <param name="d3">Profundidad dedesde el tablero hasta el fondo de la vigueta</param>
        /// <param name="d4">Profundidad del lado derecho de la vigueta como la suma gruesor del tablero más grosor de la carpeta</param>
        /// <param name="d5">Máxima profundidad del fondo de la vigueta</param>
        /// <param name="d6">Profundidad igual a cero </param>
        /// <param name="b1">Anchura del lado izquierdo de la vigueta</param>
        /// <param name="b2">Anchura de máxima del rectangulo superior de la vigueta</param>
        /// <param name="b3">Anchura máxima del rectangulo semicircular del fondo de la vigueta</param>
        /// <param name="b4">Anchura del lado derecho de la vigueta</param>
        /// <returns>Estructura que contiene la información de la vigueta</returns>
        public InfoStringer GenStringerInfo(double d1, double d2, double d3, double d4, double d5,
            double d6, double b1, double b2, double b3, double b4)
        {
            // Only depths, widths and empty lists are set; the counts, ids and length stay at
            // their defaults.
            InfoStringer tempDimensioners = new InfoStringer();
            tempDimensioners.D1 = d1;
            tempDimensioners.D2 = d2;
            tempDimensioners.D3 = d3;
            tempDimensioners.D4 = d4;
            tempDimensioners.D5 = d5;
            tempDimensioners.D6 = d6;
            tempDimensioners.B1 = b1;
            tempDimensioners.B2 = b2;
            tempDimensioners.B3 = b3;
            tempDimensioners.B4 = b4;
            tempDimensioners.Tendons = new List<InfoTendon>();
            tempDimensioners.Anchors = new List<InfoTendon>();

            return tempDimensioners;

        }

        /// <summary>
        /// Genera la información para los tendones a partir de la información existente en la vigueta
        /// </summary>
        /// <param name="StringerInfo">Información de la vigueta</param>
        /// <returns></returns>
        public List<InfoTendon> GenTendonsInfo(InfoStringer StringerInfo)
        {
            List<InfoTendon> tempTendonInfoList = new List<InfoTendon>();
            // Driven by NumberOfTendons and leaves Ydistance at 0; IdSection is copied without the
            // "_T_" suffix.
            for (int i = 0; i < StringerInfo.NumberOfTendons; i++)
            {
                InfoTendon tempTendon = new InfoTendon();
                tempTendon.D1 = StringerInfo.D1;
                tempTendon.IdTendon = i + 1;
                tempTendon.IdSection = StringerInfo.IdSection;
                tempTendon.InsertionPoint = StringerInfo.InsertionPoint;

                tempTendonInfoList.Add(tempTendon);
            }

            return tempTendonInfoList;
        }

        /// <summary>
        /// Genera la información para los tendones a partir de la información existente en la vigueta
        /// </summary>
        /// <param name="StringerInfo">Información de la vigueta</param>
        /// <param name="Ydistance">Lista de cotas invertidas de los anchors</param>
        /// <returns></returns>
        public List<InfoTendon> GenTendonsInfo(InfoStringer StringerInfo, double[] Ydistance)
        {
            List<InfoTendon> tempTendonInfoList = new List<InfoTendon>();
            // Driven by the array length, not NumberOfTendons; e.g. "S1", stringer 2 gives
            // "S1_2_T_" with ids 1 to n.
            for (int i = 0; i < Ydistance.Length; i++)
            {
                InfoTendon tempTendon = new InfoTendon();

                string tempTendonIdSection = StringerInfo.IdSection + "_" + StringerInfo.IdStringer + "_T_";
                tempTendon.D1 = StringerInfo.D1;
                tempTendon.Ydistance = Ydistance[i];
                tempTendon.IdTendon = i + 1;
                tempTendon.IdSection = tempTendonIdSection;
                tempTendon.InsertionPoint = StringerInfo.InsertionPoint;

                tempTendonInfoList.Add(tempTendon);
            }

            return tempTendonInfoList;
        }


        #endregion

    }
}
