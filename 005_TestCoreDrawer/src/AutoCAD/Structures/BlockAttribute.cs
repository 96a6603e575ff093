/*
 * Holds one indexed attribute tag with a value typed object.
 */
namespace TestCoreDrawer.AutoCAD.Structures
{
    public struct BlockAttribute
    {
        public int Index;
        public string TagString;
        public object TextString;
    }
}
