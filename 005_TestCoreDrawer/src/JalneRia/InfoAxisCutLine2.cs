/*
 * Holds the same cut-line values as InfoAxisCutLine through settable properties, but it has no
 * constructor. The dictionaries therefore start null, and the private template record keeps its
 * default value.
 */
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia
{
    public struct InfoAxisCutLine2
    {
        public double Z_INDEX { get; set; }
        public eAxisCutLineSizes Size { get; set; }
        public string ID { get; set; }
        public string tempFileLibrary { get; set; }
        public string tempBlockName { get; set; }
        public string tempTypeAcDb { get; set; }

        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        InfoTemplate infoTemplate;

        public InfoTemplate InfoTemp
        {
            get { return infoTemplate; }
        }

    }
}
