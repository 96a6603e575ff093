/*
 * Carries section and anchor values plus template identification as settable properties; having no
 * constructor, its two dictionary fields remain null until a caller assigns them.
 */
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia.H_2015
{
    public struct InfoLANDERIO {

        public double Z_INDEX { get; set; }
        public string ID_SECTION { get; set; }
        public double D1 { get; set; }
        public double YDISTANCE { get; set; }
        public int ID_ANCHOR { get; set; }
        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        public string FileLibrary { get; set; }
        public string BlockName { get; set; }
        public string TypeAcDb { get; set; }
        public InfoTemplate InfoTemp { get; set; }
    }
}
