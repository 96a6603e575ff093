/*
 * Bundles the data for one tendon of the "$TendonGeometry" block in MILEZA24JUN_A, of type
 * "AcDbTendons". The constructor keeps the values as fields and copies them into a
 * dynamic-property dictionary. It then packs that dictionary, an empty attribute dictionary, and
 * the file, block, type and insertion point into the InfoTemplate that InfoTemp returns.
 */
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    /// <summary>
    /// A default-constructed value leaves the dictionaries null and InfoTemp at its default.
    /// </summary>
    public struct InfoTendonBPR
    {
        public double Z_INDEX;
        public string ID_SECTION;
        public double D1;
        public double YDISTANCE;
        public int ID_ANCHOR;

        private string tempFileLibrary;
        private string tempBlockName;
        private string tempTypeAcDb;

        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        InfoTemplate infoTemplate;

        public InfoTemplate InfoTemp
        {
            get { return infoTemplate; }
        }

        public InfoTendonBPR(PointF insPoint, double z_index, string id_section, int id_anchor, double d1, double ydistance)
        {
            Z_INDEX = z_index;
            ID_SECTION = id_section;
            ID_ANCHOR = id_anchor;
            D1 = d1;
            YDISTANCE = ydistance;

            // Propiedades Dinámicas
            DynamicProperties = new Dictionary<string, object>();
            DynamicProperties.Add("Z_INDEX", z_index);
            DynamicProperties.Add("ID_SECTION", id_section);
            // The id_anchor argument is kept in the ID_ANCHOR field but is written under the key
            // "ID_TENDON".
            DynamicProperties.Add("ID_TENDON", id_anchor);
            DynamicProperties.Add("D1", d1);
            DynamicProperties.Add("YDISTANCE", ydistance);

            // Atributos
            Attributes = new Dictionary<string, object>();


            tempFileLibrary = "MILEZA24JUN_A";
            tempBlockName = "$TendonGeometry";
            tempTypeAcDb = "AcDbTendons";

            infoTemplate = new InfoTemplate()
            {
                tFileName = tempFileLibrary,
                tBlockName = tempBlockName,
                tAcDbType = tempTypeAcDb
            };

            infoTemplate.tInsPoint = insPoint;
            infoTemplate.tAttributes = new Dictionary<string, object>();
            // The attribute dictionary stays empty, so code that iterates tAttributes writes no
            // attributes for this tendon.
            infoTemplate.tAttributes = Attributes;

            infoTemplate.tDynProperties = new Dictionary<string, object>();
            infoTemplate.tDynProperties = DynamicProperties;
        }

    }
}
