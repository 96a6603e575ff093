/*
 * Prepares tendon block data for the template system. InfoBaseClass builds an InfoTemplate naming
 * the MILEZA24JUN_A library, the $TendonGeometry block and the AcDbTendons type at a given
 * insertion point. InfoStringer fills its dynamic properties. A derived class adds entries to
 * DynamicProperties or Attributes and then calls SaveInformation, which hands those dictionaries
 * to the template.
 */
using TestCoreDrawer.AutoCAD.Structures;
using System.Drawing;
using System.Collections.Generic;

namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    public abstract class InfoBaseClass
    {
        protected const string tempFileLibrary = "MILEZA24JUN_A";
        protected const string tempBlockName = "$TendonGeometry";
        protected const string tempTypeAcDb = "AcDbTendons";
        public string FileLibrary { get { return tempFileLibrary; } }
        public string BlockName { get { return tempBlockName; } }
        public string TypeAcDb { get { return tempTypeAcDb; } }
        /// <summary>
        /// These are created by field initializers, so they exist before any constructor body runs
        /// and a derived constructor can add to them directly.
        /// </summary>
        public Dictionary<string, object> DynamicProperties = new Dictionary<string, object>();
        public Dictionary<string, object> Attributes = new Dictionary<string, object>();
        public InfoTemplate InfoTemp { get { return this.infoTemplate; } }
        private InfoTemplate infoTemplate = new InfoTemplate();
        private PointF tempInsPoint;

        protected InfoBaseClass(PointF insPoint)
        {
            // Init
            this.tempInsPoint = insPoint;

            // Generate infoTemplate
            this.infoTemplate = new InfoTemplate
            {
                tFileName = tempFileLibrary,
                tBlockName = tempBlockName,
                tAcDbType = tempTypeAcDb,
                tInsPoint = this.tempInsPoint
            };

            // Generate empty dictionaries
            this.infoTemplate.tAttributes = new Dictionary<string, object>();
            this.infoTemplate.tDynProperties = new Dictionary<string, object>();
        }

        /// <summary>
        /// Points the template at these dictionary objects instead of copying them. Entries added
        /// afterwards still show, but if a field is later replaced by a new dictionary, the
        /// template keeps the old one until this is called again.
        /// </summary>
        protected void SaveInformation()
        {
            this.infoTemplate.tAttributes = this.Attributes;
            this.infoTemplate.tDynProperties = this.DynamicProperties;
        }
    }

    public class InfoStringer : InfoBaseClass
    {
        // ABSTRACT CLASS VARS
        private const string tempFileLibrary = "MILEZA24JUN_A";
        private const string tempBlockName = "$TendonGeometry";
        private const string tempTypeAcDb = "AcDbTendons";

        // TEMPORAL STATS DICT
        public double Z_INDEX;
        public string ID_SECTION;
        public double D1;
        public double YDISTANCE;
        public int ID_ANCHOR;


        public InfoStringer(PointF insPoint,
                            double z_index,
                            string id_section,
                            int id_anchor,
                            double d1,
                            double ydistance) : base (insPoint)
        {
            // Init temp vars
            this.Z_INDEX = z_index;
            this.ID_SECTION = id_section;
            this.ID_ANCHOR = id_anchor;
            this.D1 = d1;
            this.YDISTANCE = ydistance;

            // Save Information
            this.DynamicProperties.Add("Z_INDEX", this.Z_INDEX);
            this.DynamicProperties.Add("ID_SECTION", this.ID_SECTION);
            // The ID_TENDON key holds the value of ID_ANCHOR.
            this.DynamicProperties.Add("ID_TENDON", this.ID_ANCHOR);
            this.DynamicProperties.Add("D1", this.D1);
            this.DynamicProperties.Add("YDISTANCE", this.YDISTANCE);
            base.SaveInformation();
        }
    }
}
