/*
 * Holds one indexed block property name with a value typed object.
 */
namespace TestCoreDrawer.AutoCAD.Structures
{
    public struct BlockProperty
    {
        public int Index;
        public string Name;
        public object Value;
    }
}
