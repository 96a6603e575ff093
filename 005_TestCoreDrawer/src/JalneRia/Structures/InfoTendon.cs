using System;
using System.Drawing;

namespace TestCoreDrawer.JalneRia.Structures
{
    /// <notes>
    /// Recodar que InfoTendon y InfoAnchors utiilzan la misma estructura.
    /// </notes>

    public struct InfoTendon
    {
        #region FIELDS

        public int IdTendon;
        public string IdSection;
        public PointF InsertionPoint;

        public double Ydistance, D1;
        #endregion

        /// <summary>
        /// Metodo: InfoTendon
        /// Información de los tendones
        /// </summary>
        /// <param name="idTendon"> "ID_TENDON":  integer, Identificación del tendón</param>
        /// <param name="idSection">"ID_SECTION": string, Referencia de la vigueta</param>
        /// <param name="Ydistance">"YDISTANCE": double, Relación geometrica de Y entre tendones</param>
        /// <param name="X"> Posición de inserción en X</param>
        /// <param name="Y"> Posición de inserción en Y</param>
        /// <returns></returns>
        public InfoTendon GenTendonInfo(int idTendon, string idSection, double Ydistance, double X = 0, double Y = 0)
        {
            // Leaves D1 at 0; the instance it is called on is not used.
            InfoTendon tempTendonInfo = new InfoTendon();

            tempTendonInfo.IdTendon = idTendon;
            tempTendonInfo.IdSection = idSection;
            tempTendonInfo.Ydistance = Ydistance;
            // Convert.ToSingle rounds the double to float precision.
            tempTendonInfo.InsertionPoint.X = Convert.ToSingle(X);
            tempTendonInfo.InsertionPoint.Y = Convert.ToSingle(Y);
            return tempTendonInfo;
        }

    }
}
