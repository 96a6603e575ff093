/*
 * A static version of InfoTendon.GenTendonInfo that builds a tendon record without needing an
 * instance.
 */
using System;

namespace TestCoreDrawer.JalneRia.Structures
{
    /// <notes>
    /// Recodar que InfoTendon y InfoAnchors utiilzan la misma estructura.
    /// </notes>

    public class InfosGenerators
    {

        public static InfoTendon GenTendonInfo(int idTendon, string idSection, double Ydistance, double X = 0, double Y = 0)
        {
            InfoTendon tempTendonInfo = new InfoTendon();

            tempTendonInfo.IdTendon = idTendon;
            tempTendonInfo.IdSection = idSection;
            tempTendonInfo.Ydistance = Ydistance;
            // X and Y are narrowed to float for PointF, and D1 stays 0 because it is never set.
            tempTendonInfo.InsertionPoint.X = Convert.ToSingle(X);
            tempTendonInfo.InsertionPoint.Y = Convert.ToSingle(Y);
            return tempTendonInfo;
        }

    }
}
