using System.Collections.Generic;
using System.Drawing;

namespace TestCoreDrawer.JalneRia.Structures
{
    /// <summary>
    /// Deck layout data; the generators read it and return new values.
    /// </summary>
    public struct InfoDeck
    {

        #region FIELDS

        public int IdDeck;

        public string IdSection;

        public PointF InsertionPoint;

        public double
            BridgeLength,
            DeckWidth,
            DeckSeparation,
            DeckOverHang,
            DeckThicknessSlab,
            DeckThicknessWear,
            DeckThicknessHaunch;

        public InfoStringer StringerBaseInfo;
        public int NumberOfStringers;
        public List<InfoStringer> Stringers;
        #endregion

        /// <summary>
        /// Genera la información del tablero requerida para modelar el tablero.
        /// </summary>
        /// <param name="deckWidth">Ancho del tablero.</param>
        /// <param name="deckSeparation">Separación de las viguetas.</param>
        /// <param name="deckOverHang">Voladizo.</param>
        /// <param name="numberOfStringers">Número de viguetas.</param>
        /// <returns></returns>
        public InfoDeck GenDeckInfo(double deckWidth,
            double deckSeparation, double deckOverHang, int numberOfStringers)
        {
            // Only the four given values are set; BridgeLength, IdSection, the thicknesses and
            // Stringers keep their defaults.
            InfoDeck tempDeckInfo = new InfoDeck();
            tempDeckInfo.DeckWidth = deckWidth;
            tempDeckInfo.DeckSeparation = deckSeparation;
            tempDeckInfo.DeckOverHang = deckOverHang;
            tempDeckInfo.NumberOfStringers = numberOfStringers;
            return tempDeckInfo;
        }

        /// <summary>
        /// Genera la información de la lista de viguetas para modelar el tablero.
        /// </summary>
        /// <param name="deckInfo"></param>
        /// <returns></returns>
        public List<InfoStringer> GenStringersInfo(InfoDeck deckInfo)
        {
            List<InfoStringer> stringerList = new List<InfoStringer>();

            // A zero or negative count gives an empty list.
            for (int i = 0; i < deckInfo.NumberOfStringers; i++)
            {
                InfoStringer tempStringerInfo = new InfoStringer();
                // A struct copy, but Tendons and Anchors still point to the same lists in every
                // stringer.
                tempStringerInfo = deckInfo.StringerBaseInfo;
                tempStringerInfo.BeamLength = deckInfo.BridgeLength;
                tempStringerInfo.IdSection = deckInfo.IdSection;
                // Ids start at 1, e.g. 3 stringers get 1, 2 and 3, all at the same insertion
                // point.
                tempStringerInfo.IdStringer = i + 1;
                tempStringerInfo.InsertionPoint = deckInfo.InsertionPoint;

                stringerList.Add(tempStringerInfo);
            }

            return stringerList;
        }


    }
}
