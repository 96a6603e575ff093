using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Structures;
using TestCoreDrawer.JalneRia.Structures;

namespace TestCoreDrawer.JalneRia.MILEZA24JUN
{
    /// <summary>
    /// La finalidad de esta clase es definir los parámetros de los Anchors 
    /// de la plantilla "MILEZA24JUN_A".dwg. Los anchors definirán las separaciones
    /// relativas de los tendones entre ellas y de la distancia que existe
    /// entre la línea de centro de la viga (CenterLine) y sus extremos o 
    /// lineas laterales.
    /// 
    /// Se divide en dos Sub-grupos: 
    /// 
    /// 1) Mini-tendón de Geometría (AnchorGeo): que muestra la geometría del 
    /// anchor respecto a la CenterLine.
    /// 
    /// 2) Mini-Tendón de Dimensiones (AnchorDim): que muestra las dimensiones
    /// relativas a las delimitaciones laterales de la viga.
    /// 
    /// Se manejan variables Dinámicas para el ID del Anchor, distancia 
    /// vertical al CenterLine Longitudinal de la vigueta:
    /// D1, YDISTANCE, ID_ANCHOR
    /// De igual manera se maneja el ID_SECTION para identificar de manera
    /// única todos los anchors de una misma vigueta.
    /// </summary>
    public abstract class AcadAnchor : AcadTemplates_MILEZA24JUN_A
    
    {
        #region PARAMETERS
        /// <summary>
        /// Shadows the base constant without being assigned, so TemplateAcDbType keeps the base
        /// value.
        /// </summary>
        private const string tempTypeAcDb = "AcDbAnchors";
        private const string tempClassName = "AcadAnchor";
        #endregion

        /// <summary>
        /// The base parameterless constructor inserts the block given by BlockNameOfTemplate.
        /// </summary>
        public AcadAnchor()
        {
        }

        public AcadAnchor(System.Drawing.PointF InsertionPoint) : base(InsertionPoint)
        {

        }

        public AcadAnchor(string handle) : base(handle)
        {
        }


        /// <summary>
        /// Inicializa el template estableciendo las propiedades dinámicas 
        /// del bloque.
        /// </summary>
        /// <param name="tendonInfo">información de la clase</param>
        /// <param name="visible">visibilidad del elemento</param>
        public void InitElementDimensions(InfoTendon tendonInfo, bool visible = true)
        {
            SetBlockVariable("D1", tendonInfo.D1);
            SetBlockVariable("YDISTANCE", tendonInfo.Ydistance);
            SetBlockVariable("ID_ANCHOR", tendonInfo.IdTendon);
            SetBlockVariable("ID_SECTION", tendonInfo.IdSection);
            // Z_INDEX equals the tendon id, so when regions are subtracted the higher ids come
            // first.
            SetBlockVariable("Z_INDEX", tendonInfo.IdTendon);
            this.Visible = visible;
        }

    }
}
