using System;
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia
{
    /// <summary>
    /// A dynamic block used as a drawing template; instances sort by Z_INDEX through CompareTo.
    /// </summary>
    public class AcadTemplateClass : AcadBlockReferenceClass, IComparable
    {
        #region PARAMETERS
        public string TemplateBlockName { get; set; }
        public string TemplateFileName { get; set; }
        public string TemplateAcDbType { get; set; }
        public string TemplateClassName { get; set; }

        public PointF TemplateInsertionPoint { get; set; }

        // Diccionario para almacenar los atributos de la plantilla
        public Dictionary<string, string> dictionaryOfAttr;

        // Diccionario para almacenar las propiedades dinamicas de la plantilla 
        public Dictionary<string, object> dictionaryOfDynP;
        protected InfoTemplate infoTemplate;

        #endregion

        #region CONSTRUCTORS


        /// <summary>
        /// Constructor por defecto
        /// </summary>
        public AcadTemplateClass() { }

        /// <summary>
        /// Constructor para el template
        /// </summary>
        /// <param name="handle"></param>
        public AcadTemplateClass(string handle) : base(handle)
        {
            // Reads the block's data first, then shows it, because new instances are inserted
            // hidden.
            ReadInformation();
            Visible = true;
        }

        /// <summary>
        /// Constructor para el template
        /// </summary>
        /// <param name="acadLinkedVar"></param>
        public AcadTemplateClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
            ReadInformation();
            Visible = true;
        }
        #endregion

        #region REGION PROPERTIES

        /// <summary>
        /// Indica si el elemento es una plantilla que constituye una región que participa
        /// en solapes con otras plantillas.
        /// Z_INDEX marca el orden del solape de las regiones que participan.
        /// 
        /// La propiedad por defecto es False, es decir el elemento es una figura exterior.
        /// Para que una región sea considerada como solapado con otra es necesario que su
        /// propiedad Z_INDEX sea mayor que cero (> 0)
        /// En las regiones de solape, Z_INDEX idica el orden de atributo que tiene la 
        /// región
        /// </summary>
        public bool IsOverlapping
        {
            get
            {
                if (Convert.ToDouble(GetBlockVariable("Z_INDEX")) > 0)
                    return true;
                else
                    return false;
            }
        }

        #endregion

        #region METHODS

        /// <summary>
        /// Método implementado para la comparación y ordenamiento de propiedad Z_INDEX
        /// </summary>
        /// <param name="otherObjRef"></param>
        /// <returns></returns>
        public int CompareTo(object otherObjRef)
        {
            int result;
            // A value that is not an AcadTemplateClass throws InvalidCastException here.
            AcadTemplateClass otherObj = (AcadTemplateClass)otherObjRef;
            string dynamicProp = "Z_INDEX";
            double thisIndex = Convert.ToDouble(this.GetBlockVariable(dynamicProp));
            double compareIndex = Convert.ToDouble(otherObj.GetBlockVariable(dynamicProp));
            // Descending order: the higher Z_INDEX sorts first, e.g. 3 comes before 1.
            if (thisIndex > compareIndex)
                result = -1;
            else if (thisIndex < compareIndex)
                result = 1;
            else
                result = 0;
            return result;
        }

        /// <summary>
        /// Gets the contour of the geometry
        /// </summary>
        /// <returns></returns>
        public AcadRegionClass GetContour()
        {
            // An empty region list throws on regions[0]; every later region is merged into the
            // first one.
            var regions = GetRegions();
            var result = regions[0];

            for (int i = 1; i < regions.Count; i++)
            {
                result.Boolean(AutoCAD.Enums.BooleanOp.acUnion, regions[i]);
            }
            return result;
        }


        /// <summary>
        /// Inicializa la información del template que contiene la informacion de la plantilla.
        /// La información contenida en InfoTemplate incluye:
        /// tFileName = Libreria de plantillas
        /// tBlockName = Nombre del bloque de la plantilla
        /// tAcDbType  = Tipo del bloque de la plantilla
        /// tInsPoint = Punto de inserción de la plantilla
        /// tAttributes = Diccionario con las propiedades de Atributos de la plantilla
        /// tDynProperties = Diccionario con las propiedades capturadas en provistas por la plantilla
        /// </summary>
        /// <param name="info"></param>
        public void Init_WriteTemplateInfo(InfoTemplate info)
        {
            // Captura los parámetros dinámicos que dispongan en el InfoTemplate 
            foreach (var property in info.tDynProperties.Keys)
            {
                // Writes the dynamic properties before the attributes; both dictionaries must be
                // non-null.
                SetBlockVar(property, info.tDynProperties[property]);
            }
            // Captura los atributos que dispongan en el InfoTemplate 
            foreach (var attrib in info.tAttributes.Keys)
            {
                // ToString on each value, so a null attribute value throws NullReferenceException.
                SetBlockAttr(attrib, info.tAttributes[attrib].ToString());
            }
        }

        public void InitTemplateAttributes(Dictionary<string, string> dictVars)
        {
            foreach (var containerDynProperties in dictVars.Keys)
            {
                this.SetBlockAttribute(containerDynProperties, dictVars[containerDynProperties]);
            }
            // Zooms once after all the attributes are written, then shows the block.
            Application.ZoomExtents();
            this.Visible = true;
        }

        public void InitTemplateDynamicProp(Dictionary<string, object> dictVars)
        {
            foreach (var containerDynProperties in dictVars.Keys)
            {
                this.SetBlockVariable(containerDynProperties, dictVars[containerDynProperties]);
            }
            Application.ZoomExtents();
            this.Visible = true;
        }

        /// <summary>
        /// Inserta el template en en el espacio del modelo;
        /// </summary>
        /// <returns></returns>
        public virtual AcadRegionClass InsertToModel()
        {
            // The first region after sorting, minus all the rest.
            AcadRegionClass result = GetRegion();
            // Define la capa de la geometria unitaria
            result.Layer = this.Layer;
            Application.ZoomExtents();
            return result;
        }

        protected void Init_NewInstanceOfTemplate()
        {
            // Inserted at scale 1 with no rotation, at TemplateInsertionPoint, using the block
            // name set beforehand.
            AcadBlockReferenceClass newinstance = Application.ActiveDocument.ModelSpace.InsertBlock(
                TemplateInsertionPoint, TemplateBlockName, 1.0, 1.0, 1.0, 0);

            // Hidden until its properties are set; the Init* methods make it visible again.
            newinstance.Visible = false;

            // Reopened by handle so this object takes over the new block's link.
            var created = new AcadTemplateClass(newinstance.Handle);
            this.acadLinkBase = created.acadLinkBase;
            ReadInformation();
        }

        protected void Init_InsertToModel()
        {
            AcadBlockReferenceClass newinstance = Application.ActiveDocument.ModelSpace.InsertBlock(
                TemplateInsertionPoint, TemplateBlockName, 1.0, 1.0, 1.0, 0);

            newinstance.Visible = false;

            var created = new AcadTemplateClass(newinstance.Handle);
            this.acadLinkBase = created.acadLinkBase;
            ReadInformation();
        }

        private AcadRegionClass GetRegion()
        {
            var regions = GetRegions();
            // Uses CompareTo, so the highest Z_INDEX becomes the base and the lower ones are
            // subtracted from it in turn.
            regions.Sort();

            var result = regions[0];

            for (int i = 1; i < regions.Count; i++)
            {
                result.Boolean(AutoCAD.Enums.BooleanOp.acSubstraction, regions[i]);
                // Updates after each subtraction so the next one acts on the current shape.
                result.Update();
            }
            return result;
        }

        private List<AcadRegionClass> GetRegions()
        {
            List<AcadRegionClass> regions = new List<AcadRegionClass>();
            var geometries = Explode();

            // Only one region is built from all exploded entities, so the sort and the loop see a
            // single item.
            regions.Add(Application.ActiveDocument.ModelSpace.AddRegion(new AcadEntityArray(geometries).Entities)); 
            
            return regions;
        }

        #endregion

    }
}
