/*
 * Wraps blocks from the COL_INFO_2015_v1 library as template objects built on AcadTemplateClass: a
 * column-information table, a column block sized from base and depth, a circular column block and
 * a bar block. A class either sets its library, block, type and class names in its parameterless
 * constructor, or is built from a handle or a linked object without those names. Callers pass the
 * value types from AcadEC_ColInfo.cs to InitTemplateDimensions, which writes dynamic block
 * variables and sets Visible, or to InitTemplateAttributes, which writes attribute text.
 */
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.Structures;
using System.Drawing;


namespace TestCoreDrawer.JalneRia.H_2015{
	/// <summary>
	/// Bundles the template identification and the dictionaries for an AcadEC_ColInfo; the
	/// AcadEC_ColInfo(Info) constructor reads its names and insertion point. FileLibrary,
	/// BlockName, TypeAcDb and InfoTemp are read-only views of private fields that no member of
	/// this struct assigns.
	/// </summary>
	public struct Info_AcadEC_ColInfo 
	{
        public string tempClassName;
        public PointF InsertionPoint;
        // INFORMACION DE RIGIDECES PARA INTERACCION 3D, tipo vigas h de x altura
        public double X_COL;
        public double Y_COL;
        //DEFAULTS
        public string FileLibrary { get { return this.tempFileLibrary; } }
        public string BlockName { get { return this.tempBlockName; } }
        public string TypeAcDb { get { return this.tempTypeAcDb; } }
        public Dictionary<string, object> DynamicProperties;
        public Dictionary<string, object> Attributes;
        public InfoTemplate InfoTemp { get { return this.infoTemplate; } }

        //PRIVATE IMPLEMENTATIONS
        private string tempFileLibrary;
        private string tempBlockName;
        private string tempTypeAcDb;
        private InfoTemplate infoTemplate;
    };
    
    public class AcadEC_ColInfo : AcadTemplateClass
    {

		//HEREDADOS
		protected const string tempFileLibrary = "COL_INFO_2015_v1";
		protected const string tempBlockName = "EC_INFOCOL";
        protected const string tempTypeAcDb = "AcDbTableColumn";
        protected const string tempClassName = "AcadEC_ColInfo";

		/// <summary>
		/// Holds the value last passed to SetTemplateInformation; until then it is a default
		/// struct.
		/// </summary>
		private Info_AcadEC_ColInfo TemplateInfo = new Info_AcadEC_ColInfo();
		

		/// <summary>
		/// Copies the constants into the base class's template properties. The handle constructor
		/// below skips this and only passes the handle to the base.
		/// </summary>
		public AcadEC_ColInfo()
		{
			this.TemplateFileName = tempFileLibrary;
			this.TemplateBlockName = tempBlockName;
			this.TemplateAcDbType = tempTypeAcDb;
			this.TemplateClassName = tempClassName;
            //Finaliza encargandose de llenar el temp obj, en setTemplateInformation
        }
		
		// EMPTUST POTENTIAL OBJECT
		public AcadEC_ColInfo(string handle) : base(handle)
		{
		}


        /// <summary>
        /// Takes the names and insertion point from Info instead of the constants. TemplateInfo is
        /// not set here and stays default until SetTemplateInformation is called.
        /// </summary>
        public AcadEC_ColInfo(Info_AcadEC_ColInfo Info)
        {
            TemplateFileName = Info.FileLibrary;
            TemplateBlockName = Info.BlockName;
            TemplateAcDbType = Info.TypeAcDb;
            TemplateClassName = Info.tempClassName;
            TemplateInsertionPoint = Info.InsertionPoint;
        }

        public void SetTemplateInformation(Info_AcadEC_ColInfo Info) { TemplateInfo = Info; }

        public void WrteTemplateInformation() {

        }

        public void InitTemplateDimensions(bool visible = true)
        {
            this.Visible = visible;
        }

        /// <summary>
        /// Writes ColsInfo text to block attributes by tag: Axis from Axis, E from t2 and L from
        /// t3. No value is checked or converted here.
        /// </summary>
        public void InitTemplateAttributes(ColsInfo Info)
        {
            SetBlockAttribute("ID", Info.ID);
            SetBlockAttribute("Axis", Info.Axis);
            SetBlockAttribute("LEVEL", Info.Level);//"t1"
            SetBlockAttribute("E", Info.t2);
            SetBlockAttribute("L", Info.t3);
            SetBlockAttribute("P1", Info.Pos1);
            SetBlockAttribute("P2", Info.Pos2);
        }
        /// <summary>
        /// Here E receives the depth text and L the base text. For a SHAPE of exactly "CIRCULAR"
        /// (case-sensitive) both are written again: E gets DIAMETER and L a dash, so DIAMETER 0.5
        /// gives E "0.5" and L "-". The override stays after the first writes so that the circular
        /// values are the last ones set.
        /// </summary>
        public void InitTemplateAttributes(ColsInfov1 Info)
        {
            SetBlockAttribute("ID", Info.ID);
            SetBlockAttribute("Axis", Info.STORY);
            SetBlockAttribute("LEVEL", Info.LEVEL);//"t1"
            SetBlockAttribute("E", Info.T3_DEPTH);
            SetBlockAttribute("L", Info.T2_BASE);
            if (Info.SHAPE == "CIRCULAR")
            {
                SetBlockAttribute("E", Info.DIAMETER.ToString());
                SetBlockAttribute("L", "-");
            }
            SetBlockAttribute("P1", Info.POSITION01);
            SetBlockAttribute("P2", Info.POSITION02);
        }
    }

    public class AcadEC_Col2015 : AcadTemplateClass
    {
        // Variables
        protected const string tempFileLibrary = "COL_INFO_2015_v1";
        protected const string tempBlockName = "EC_COL2015";
        protected const string tempTypeAcDb = "AcDbGeometryRectangular";
        protected const string tempClassName = "AcadEC_Col2015";

        // CONTEMPLAR MULTIPLE CLASSES TYPE WITH MORE THAN ONE BLOCK
        protected Dictionary<string, string> TemplatesBlockNames = new Dictionary<string, string>()
        {
            {"AcadEC_Col2015", "EC_COL2015"}
        };

        public AcadEC_Col2015()
        {
            this.TemplateFileName = tempFileLibrary;
            this.TemplateBlockName = tempBlockName;
            this.TemplateAcDbType = tempTypeAcDb;
            this.TemplateClassName = tempClassName;
            //Finaliza encargandose de llenar el temp obj, en setTemplateInformation
        }

        // EMPTUST POTENTIAL OBJECT
        public AcadEC_Col2015(string handle) : base(handle)
        {
        }

        public void InitTemplateDimensions(bool visible = true)
        {
            this.Visible = visible;
        }

        /// <summary>
        /// Sets X_COL and Y_COL to ten times BASE and DEPTH; BASE 0.3 and DEPTH 0.6 give 3 and 6.
        /// The factor is applied only here, so the value types keep the unscaled sizes.
        /// </summary>
        public void InitTemplateDimensions(ColsInfov1 Info, bool visible = true)
        {
            this.SetBlockVariable("X_COL", Info.BASE *10);
            this.SetBlockVariable("Y_COL", Info.DEPTH *10);
            this.Visible = visible;
        }

        /// <summary>
        /// Applies the same tenfold scaling to a pier value.
        /// </summary>
        public void InitTemplateDimensions(eInfoPier Info, bool visible = true)
        {
            this.SetBlockVariable("X_COL", Info.BASE * 10);
            this.SetBlockVariable("Y_COL", Info.DEPTH * 10);
            this.Visible = visible;
        }


        public void InitTemplateAttributes(ColsInfo Info)
        {
        }
        public void InitTemplateAttributes(ColsInfov1 Info)
        {
        }
    }

    public class AcadEC_ColCir2015 : AcadTemplateClass
    {
        // Variables
        protected const string tempFileLibrary = "COL_INFO_2015_v1";
        protected const string tempBlockName = "EC_COLCIR2015";
        protected const string tempTypeAcDb = "AcDbGeometryCircular";
        protected const string tempClassName = "AcadEC_ColCir2015";

        public AcadEC_ColCir2015()
        {
            this.TemplateFileName = tempFileLibrary;
            this.TemplateBlockName = tempBlockName;
            this.TemplateAcDbType = tempTypeAcDb;
            this.TemplateClassName = tempClassName;
            //Finaliza encargandose de llenar el temp obj, en setTemplateInformation
        }

        /// <summary>
        /// Wraps an already linked object passed as an untyped reference. The link is stored, then
        /// ReadInformation runs, then the object is made visible; no template name is set.
        /// </summary>
        public AcadEC_ColCir2015(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
            this.ReadInformation();
            this.Visible = true;
        }
    }

    public class AcadEC_BAR2015 : AcadTemplateClass
    {
        // Variables
        protected const string tempFileLibrary = "COL_INFO_2015_v1";
        protected const string tempBlockName = "EC_BAR2015";
        protected const string tempTypeAcDb = "AcDbReinforcement";
        protected const string tempClassName = "AcadEC_BAR2015";

        public AcadEC_BAR2015()
        {
            this.TemplateFileName = tempFileLibrary;
            this.TemplateBlockName = tempBlockName;
            this.TemplateAcDbType = tempTypeAcDb;
            this.TemplateClassName = tempClassName;
        }

        /// <summary>
        /// Wraps an existing bar block without setting the template names and reads its data.
        /// </summary>
        public AcadEC_BAR2015(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
            this.ReadInformation();
            this.Visible = true;
        }
        /// <summary>
        /// Writes five eInfoBarL values as block variables; Po is not among them.
        /// </summary>
        public void InitTemplateDimensions( eInfoBarL Info, bool visible = true)
        {
            this.SetBlockVariable("BAR_L", Info.BAR_L);
            this.SetBlockVariable("XREAL", Info.XREAL);
            this.SetBlockVariable("YREAL", Info.YREAL);
            this.SetBlockVariable("INDEX", Info.INDEX);
            this.SetBlockVariable("CODE", Info.CODE);
            this.Visible = visible;
        }
        public void InitTemplateAttributes(eInfoBarL Info)
        {
        }
    }
}
