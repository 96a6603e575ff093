using System.Collections.Generic;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.JalneRia;

// =========================================================
//      MODULO: DIBUJO TIERRAS COMPACTADAS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              15/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase para dibujo del hasheado de las tierras compactadas bajo el sotenimiento
    /// </summary>
    public class AcadSoilCompacted : AcadTemplateClass
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadSoilCompacted()
        {
        }

        /// <summary>
        /// Inicializa la clase con el manejador único del elemento que la representa en AutoCAD.
        /// El valor del manejador único se expresará en hexadecimal.
        /// </summary>
        /// <param name="handle"></param>
        public AcadSoilCompacted(string handle):base(handle)
        { 
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Inserta el elemento en memoria (plantilla + info) en el modelo de AutoCAD.
        /// Se generan por un lado el elemento CAD tipo polilínea cerrada; para desarrollar el elemento del sostenimiento en el dibujo, y por otro
        /// el hatch o reallenado de la macro así como el bloque con la información del mismo (etiquetado, leyenda, etc.)
        /// </summary>
        public override AcadRegionClass InsertToModel()
        {
            // The base call inserts the template and returns the region used as the hatch
            // boundary.
            AcadRegionClass regionElement = base.InsertToModel();

            string gravelPattern = "GRAVEL";
            // The GRAVEL pattern is drawn at scale 10, much coarser than the 0.5 used for the
            // concrete hatches.
            double gravelPatternScale = 10;
            string gravelHatchName = "SOIL";
            List<AcadEntityClass> hatchElements = new List<AcadEntityClass>();

            hatchElements.Add(regionElement);

            // The group only carries the boundary for AcadHatchClass.Add and is deleted once the
            // hatch exists.
            var gravelGroup = Document.Database.Groups.Add(gravelHatchName);
            gravelGroup.AppendItems(hatchElements);

            var gravelHatch = AcadHatchClass.Add(gravelGroup, HatchPatternType.HatchPatternTypePredefined, gravelPattern);
            gravelHatch.PatternScale = gravelPatternScale;

            gravelGroup.AppendItems(gravelHatch);
            // Setting the layer through the group puts both the region and the hatch on
            // "SoilCompacted". This must happen before Delete.
            gravelGroup.Layer = "SoilCompacted";
            gravelGroup.Delete();

            return regionElement;
        } 
        #endregion
    }

    /// <summary>
    /// Clase para dibujo del hasheado de las tierras compactadas bajo el sotenimiento en
    /// sotenimiento tipo HSI
    /// </summary>
    public class AcadSoilCompactedHSI : AcadSoilCompacted
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadSoilCompactedHSI()
        {
            // The template keys must be set before Init_NewInstanceOfTemplate, which reads them to
            // create the HSI soil block.
            TemplateAcDbType = "acDbSoilCompactedHSI";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "SoilCompactedHSI";

            Init_NewInstanceOfTemplate();
        }

        /// <summary>
        /// This constructor binds to an existing entity by its hexadecimal handle and does not
        /// create a template.
        /// </summary>
        public AcadSoilCompactedHSI(string handle) : base(handle)
        {
        }
        #endregion

        #region Campos privados
        #endregion
    }

    /// <summary>
    /// Clase para dibujo del hasheado de las tierras compactadas bajo el sotenimiento en
    /// sotenimiento tipo HSII
    /// </summary>
    public class AcadSoilCompactedHSII : AcadSoilCompacted
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadSoilCompactedHSII()
        {
            // This differs from the HSI variant only in the type and block names, and the keys are
            // read by Init_NewInstanceOfTemplate.
            TemplateAcDbType = "acDbSoilCompactedHSII";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "SoilCompactedHSII";

            Init_NewInstanceOfTemplate();
        }

        /// <summary>
        /// This binds to an existing entity by handle and creates no new template.
        /// </summary>
        public AcadSoilCompactedHSII(string handle) : base(handle)
        {
        }
        #endregion

        #region Campos privados
        #endregion
    }
}
