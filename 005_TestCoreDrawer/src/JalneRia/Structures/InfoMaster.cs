/*
 * Bundles an InfoStringer and an InfoDeck into one value.
 */
namespace TestCoreDrawer.JalneRia.Structures
{
    public struct InfoMaster
    {
        public InfoStringer StringerInfo;
        public InfoDeck DeckInfo;
    }
}
