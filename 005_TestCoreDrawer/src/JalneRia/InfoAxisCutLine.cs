/*
 * Bundles the data for one cut line of the "$CUTLINE" block in MILEZA24JUN_A. The constructor
 * stores the values as fields and copies them into a dynamic-property dictionary (Z_INDEX, Size)
 * and an attribute dictionary (ID). It then packs both, with the file, block, type and insertion
 * point, into the InfoTemplate that InfoTemp returns. This is the key and value shape that
 * AcadTemplateClass.Init_WriteTemplateInfo applies to a block.
 */
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia
{
    /// <summary>
    /// A default-constructed value leaves both dictionaries null and InfoTemp at its default.
    /// </summary>
    public struct InfoAxisCutLine
    {
        public double Z_INDEX;
        public eAxisCutLineSizes Size;
        public string ID;

        private string tempFileLibrary;
        private string tempBlockName;
        private string tempTypeAcDb;

        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        InfoTemplate infoTemplate;


        public InfoAxisCutLine(PointF insPoint, string axisName, eAxisCutLineSizes size, double z_index)
        {
            Z_INDEX = z_index;
            Size = size;
            ID = axisName;

            // Propiedades Dinámicas
            DynamicProperties = new Dictionary<string, object>();
            DynamicProperties.Add("Z_INDEX", z_index);
            // Size is stored as the enum member's name text, the same kind of string
            // AcadAxisCutLine.InitTemplateDimensions writes for "Size".
            DynamicProperties.Add("Size", size.ToString());

            // Atributos de texto
            Attributes = new Dictionary<string, object>();
            Attributes.Add("ID", axisName);

            tempFileLibrary = "MILEZA24JUN_A";
            tempBlockName = "$CUTLINE";
            tempTypeAcDb = "AcDbAxisCutLine";

            infoTemplate = new InfoTemplate()
            {
                tFileName = tempFileLibrary,
                tBlockName = tempBlockName,
                tAcDbType = tempTypeAcDb
            };

            infoTemplate.tInsPoint = insPoint;
            infoTemplate.tAttributes = new Dictionary<string, object>();
            infoTemplate.tAttributes = Attributes;

            infoTemplate.tDynProperties = new Dictionary<string, object>();
            infoTemplate.tDynProperties = DynamicProperties;
        }

        public string FileLibrary
        {
            get { return tempFileLibrary; }
        }

        public string BlockName
        {
            get { return tempBlockName; }
        }

        public string TypeAcDb
        {
            get { return tempTypeAcDb; }
        }

        public InfoTemplate InfoTemp
        {
            get { return infoTemplate; }
        }

    }
}
