/*
 * Defines template classes for tendon and anchor blocks on AcadTemplates_MILEZA24JUN_A, plus a
 * value type that prepares anchor data for a template. AcadTendon and the abstract AnchorBPR each
 * copy an InfoTendon's values into named block variables and set visibility. Their subclasses
 * differ from them only in the block name returned by BlockNameOfTemplate. InfoAnchorBPR instead
 * collects anchor values into a dynamic-property dictionary and an InfoTemplate that share the
 * same dictionary objects, so the template sees entries added later.
 */
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.Structures;
using System.Drawing;
using TestCoreDrawer.JalneRia.Structures;

namespace TestCoreDrawer.JalneRia.MILEZA24JUN{
    public class AcadTendon: AcadTemplates_MILEZA24JUN_A
	{
		// Static Vars
		private const string tempTypeAcDb = "AcDbTendons";
		private const string tempClassName = "AcadTendon";
		
		/// <summary>
		/// The three constructors only forward to the base: with no arguments, with an insertion
		/// point, or with a handle for an existing object.
		/// </summary>
		public AcadTendon()
		{					
		}
		public AcadTendon(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AcadTendon(string handle) : base (handle)
		{
		}
		
		
        /// <summary>
        /// Writes D1, YDISTANCE, ID_SECTION and the tendon id into the block. Z_INDEX is also fed
        /// from IdTendon, so it carries the same number as ID_TENDON. Visibility is set last.
        /// </summary>
        public void InitTemplateDimensions(InfoTendon tendonInfo, bool visible = true)
        {
            SetBlockVariable("D1", tendonInfo.D1);
			SetBlockVariable("YDISTANCE", tendonInfo.Ydistance);
			SetBlockVariable("ID_TENDON", tendonInfo.IdTendon);
			SetBlockVariable("ID_SECTION", tendonInfo.IdSection);
			SetBlockVariable("Z_INDEX", tendonInfo.IdTendon);
            this.Visible = visible;
        }
    }
	public class AcadTendonDim : AcadTendon
    {
        // Static Vars
        private const string tempBlockName = "$TendonDimension";
        /// <summary>
        /// Only this override sets this class apart from AcadTendon; its constructors just forward.
        /// </summary>
        protected override string BlockNameOfTemplate => tempBlockName;
		private const string tempClassName = "AcadTendonDim";
		
		
		public AcadTendonDim()
		{					
		}
		public AcadTendonDim(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AcadTendonDim(string handle)
            : base (handle)
		{
		}
    }
	public class AcadTendonGeo : AcadTendon
    {
        // Static Vars
        private const string tempBlockName = "$TendonGeometry";
        /// <summary>
        /// Selects the tendon geometry block; everything else is inherited from AcadTendon.
        /// </summary>
        protected override string BlockNameOfTemplate => tempBlockName;
		private const string tempClassName = "AcadTendonGeo";
		
		
		public AcadTendonGeo()
		{					
		}
		public AcadTendonGeo(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AcadTendonGeo(string handle)
            : base (handle)
		{
		}
    }

    public struct InfoAnchorBPR
    {
        /// <summary>
        /// The public fields hold the same values as the DynamicProperties entries but are stored
        /// separately, so changing a field later does not update the dictionary.
        /// </summary>
        public double Z_INDEX;
        public string ID_SECTION;
        public double D1;
        public double YDISTANCE;
        public int ID_ANCHOR;
        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        /// <summary>
        /// Read-only views of the private names set by the constructor or InfoAnchorBPRf; a
        /// default-constructed value leaves them unset.
        /// </summary>
        public string FileLibrary { get { return this.tempFileLibrary; } }
        public string BlockName { get { return this.tempBlockName; } }
        public string TypeAcDb { get { return this.tempTypeAcDb; } }
        public InfoTemplate InfoTemp { get { return this.infoTemplate; } }
        private string tempFileLibrary;
        private string tempBlockName;
        private string tempTypeAcDb;
        private InfoTemplate infoTemplate;

        //CONSTRUCTORS
        public InfoAnchorBPR(PointF insPoint,
                            double z_index, 
                            string id_section,
                            int id_anchor,
                            double d1,
                            double ydistance)
        {
            //INIT GLOBAL VRIABLES
            this.Z_INDEX = z_index;
            this.ID_SECTION = id_section;
            this.ID_ANCHOR = id_anchor;
            this.D1 = d1;
            this.YDISTANCE = ydistance;
            
            //INIT DYNAMIC PROPERTIES
            this.DynamicProperties = new Dictionary<string, object>();
            // Keys match the block variable names written by AnchorBPR.InitElementDimensions. Add
            // throws on a repeated key, and each key is added once to the dictionary created just
            // above.
            this.DynamicProperties.Add("Z_INDEX", z_index);
            this.DynamicProperties.Add("ID_SECTION", id_section);
            this.DynamicProperties.Add("ID_ANCHOR", id_anchor);
            this.DynamicProperties.Add("D1", d1);
            this.DynamicProperties.Add("YDISTANCE", ydistance);

            //INIT ATTRIBUTES
            this.Attributes = new Dictionary<string, object>();

            //INIT TEMPLATE OBJECT
            this.tempFileLibrary = "MILEZA24JUN_A";
			this.tempBlockName = "$ANCHOR_GEO";
			this.tempTypeAcDb = "AcDbAnchors";
            this.infoTemplate = new InfoTemplate 
			{
				tFileName = this.tempFileLibrary,
				tBlockName = this.tempBlockName,
				tAcDbType = this.tempTypeAcDb,
			};			
            // The template gets the same dictionary objects as Attributes and DynamicProperties,
            // not copies. Entries added later to either field also appear through InfoTemp, and
            // any copy of the struct shares them too.
            this.infoTemplate.tInsPoint = insPoint;
            this.infoTemplate.tAttributes = new Dictionary<string, object>();
            this.infoTemplate.tAttributes = this.Attributes;
            this.infoTemplate.tDynProperties = new Dictionary<string, object>();
            this.infoTemplate.tDynProperties = this.DynamicProperties;
        }

        /// <summary>
        /// Resets an existing value with the same steps as the constructor. It creates new
        /// dictionaries first, so repeated calls do not hit duplicate keys. As a method on a
        /// struct, it changes the variable it is called on.
        /// </summary>
        public void InfoAnchorBPRf(PointF insPoint,
            double z_index,
            string id_section,
            int id_anchor,
            double d1,
            double ydistance)
        {
            //INIT GLOBAL VRIABLES
            this.Z_INDEX = z_index;
            this.ID_SECTION = id_section;
            this.ID_ANCHOR = id_anchor;
            this.D1 = d1;
            this.YDISTANCE = ydistance;

            //INIT DYNAMIC PROPERTIES
            this.DynamicProperties = new Dictionary<string, object>();
            this.DynamicProperties.Add("Z_INDEX", z_index);
            this.DynamicProperties.Add("ID_SECTION", id_section);
            this.DynamicProperties.Add("ID_ANCHOR", id_anchor);
            this.DynamicProperties.Add("D1", d1);
            this.DynamicProperties.Add("YDISTANCE", ydistance);

            //INIT ATTRIBUTES
            this.Attributes = new Dictionary<string, object>();

            //INIT TEMPLATE OBJECT
            this.tempFileLibrary = "MILEZA24JUN_A";
            this.tempBlockName = "$ANCHOR_GEO";
            this.tempTypeAcDb = "AcDbAnchors";
            this.infoTemplate = new InfoTemplate
            {
                tFileName = this.tempFileLibrary,
                tBlockName = this.tempBlockName,
                tAcDbType = this.tempTypeAcDb,
            };
            this.infoTemplate.tInsPoint = insPoint;
            this.infoTemplate.tAttributes = new Dictionary<string, object>();
            this.infoTemplate.tAttributes = this.Attributes;
            this.infoTemplate.tDynProperties = new Dictionary<string, object>();
            this.infoTemplate.tDynProperties = this.DynamicProperties;
        }
    }

    public abstract class AnchorBPR: AcadTemplates_MILEZA24JUN_A
	{
        // Static Vars
        private const string tempTypeAcDb = "AcDbAnchors";
        private const string tempBlockName = "$ANCHOR_GEO";
        protected override string BlockNameOfTemplate => tempBlockName;
        private const string tempClassName = "AnchorBPR";
		
		public AnchorBPR()
		{					
		}
		public AnchorBPR(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AnchorBPR(string handle) : base (handle)
		{
		}
		
		
        /// <summary>
        /// Fills anchor block variables from an InfoTendon; IdTendon supplies both ID_ANCHOR and
        /// Z_INDEX.
        /// </summary>
        public void InitElementDimensions(InfoTendon tendonInfo, bool visible = true)
        {
            SetBlockVariable("D1", tendonInfo.D1);
			SetBlockVariable("YDISTANCE", tendonInfo.Ydistance);
			SetBlockVariable("ID_ANCHOR", tendonInfo.IdTendon);
			SetBlockVariable("ID_SECTION", tendonInfo.IdSection);
			SetBlockVariable("Z_INDEX", tendonInfo.IdTendon);
            this.Visible = visible;
        }
    }
    public class AnchorBPR_DIM : AnchorBPR
    {
        // Static Vars
        private const string tempBlockName = "$ANCHOR_DIM";
        /// <summary>
        /// Switches to the anchor dimension block.
        /// </summary>
        protected override string BlockNameOfTemplate => tempBlockName;
        private const string tempClassName = "AnchorBPR_DIM";
		
		
		public AnchorBPR_DIM()
		{					
		}
		public AnchorBPR_DIM(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AnchorBPR_DIM(string handle)
            : base (handle)
		{
		}
    }
    public class AnchorBPR_GEO : AnchorBPR
    {
        // Static Vars
        private const string tempBlockName = "$ANCHOR_GEO";
        /// <summary>
        /// Returns the same block name as AnchorBPR, giving a concrete class for the geometry
        /// block.
        /// </summary>
        protected override string BlockNameOfTemplate => tempBlockName;
        private const string tempClassName = "AnchorBPR_GEO";
		
		
		public AnchorBPR_GEO()
		{					
		}
		public AnchorBPR_GEO(PointF InsertionPoint)
			: base (InsertionPoint)
		{
		}
		// EMPTUST POTENTIAL OBJECT
		public AnchorBPR_GEO(string handle)
            : base (handle)
		{
		}
    }
}
