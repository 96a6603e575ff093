/*
 * Holds the elevations of one channel section (base, channel, left, centre and right) with its
 * chainage text. The constructor and GenSectionInfo fill the same fields in the same way.
 */
namespace TestCoreDrawer.JalneRia.Structures
{
    public struct InfoChannels
    {
        public double Cota_Izq, Cota_Cen, Cota_Der;
        public double Cota_Base, Cota_Canal;
        public string IdSection;
        public string Prog;
        public double Index;
        public string Name;


        public InfoChannels(double id, string prog, double cotaBase, double cotaCanal,
            double cotaIzq, double cotaCentro, double cotaDer)
        {

            // Both names come from the arguments: id 3 and prog "0+120" give Name "SECTION_3" and
            // IdSection "Prog. 0+120". A fractional id is formatted with the current culture's
            // decimal separator.
            string tempName = "SECTION_" + id;
            string tempIdSection = "Prog. " + prog;
            Name = tempName;
            IdSection = tempIdSection;
            Index = id;
            Prog = prog;
            Cota_Base = cotaBase;
            Cota_Canal = cotaCanal;

            Cota_Izq = cotaIzq;
            Cota_Cen = cotaCentro;
            Cota_Der = cotaDer;

        }

        /// <summary>
        /// Reads nothing from the instance it is called on; it builds and returns a fresh value.
        /// </summary>
        public InfoChannels GenSectionInfo(double id, string prog, double cotaBase, double cotaCanal,
            double cotaIzq, double cotaCentro, double cotaDer)
        {
            InfoChannels tempChannelInfo = new InfoChannels();

            string tempName = "SECTION_" + id;
            string tempIdSection = "Prog. " + prog;

            tempChannelInfo.Name = tempName;
            tempChannelInfo.IdSection = tempIdSection;
            tempChannelInfo.Index = id;
            tempChannelInfo.Prog = prog;
            tempChannelInfo.Cota_Base = cotaBase;
            tempChannelInfo.Cota_Canal = cotaCanal;

            tempChannelInfo.Cota_Izq = cotaIzq;
            tempChannelInfo.Cota_Cen = cotaCentro;
            tempChannelInfo.Cota_Der = cotaDer;

            return tempChannelInfo;
        }


    }
}
