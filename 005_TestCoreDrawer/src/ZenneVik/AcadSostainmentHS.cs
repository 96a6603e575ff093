using System.Collections.Generic;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.JalneRia;

// =========================================================
//      MODULO: DIBUJO SOSTENIMIENTO HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              15/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// <para> Clase abstracta para la creación de la documentación gráfica de sostenimientos en tunel tipo HS dentro del parámetro 
    /// tipológico NATM; donde el sostenimiento se emplea para estabilizar la excavación incluyendo la corona, la solera y
    /// las paredes o piernas (wals).
    /// </para>
    /// <para>
    /// Se han desarrollado los dibujos de sotenimiento HS en función de la tipología del terreno adyacente entre
    /// tipo HSI o HSII, respectivamente.
    /// </para>
    /// </summary>
    public abstract class AcadSostainmentHS : AcadTemplateClass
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
        public AcadSostainmentHS()
        {
        }

        /// <summary>
        /// Inicializa la clase con el manejador único del elemento que la representa en AutoCAD.
        /// El valor del manejador único se expresará en hexadecimal.
        /// </summary>
        /// <param name="handle"></param>
        public AcadSostainmentHS(string handle) : base(handle)
        {
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Inserta el hatch del elemento sostenimiento en memoria HS (plantilla + info) en el modelo de AutoCAD.
        /// Se genan por un lado el elemento CAD tipo polilínea cerrada; para desarrollar el elemento del sostenimiento en el dibujo, y por otro
        /// el hatch o reallenado de la macro así como el bloque con la información del mismo (etiquetado, leyenda, etc.)
        /// </summary>
        public override AcadRegionClass InsertToModel()
        {
            // The base call inserts the template and returns the region used as the hatch
            // boundary.
            AcadRegionClass regionElement = base.InsertToModel();

            string concretePattern = "AR-CONC";
            // AR-CONC at scale 0.5, the same pattern and scale as the drainage hatch.
            double concretePatternScale = 0.5;
            string concreteHatchName = "SPRAYED_CONC";
            List<AcadEntityClass> hatchElements = new List<AcadEntityClass>();

            hatchElements.Add(regionElement);

            // The group only passes the boundary to AcadHatchClass.Add and is deleted once the
            // hatch exists.
            var concreteGroup = Document.Database.Groups.Add(concreteHatchName);
            concreteGroup.AppendItems(hatchElements);

            var concreteHatch = AcadHatchClass.Add(concreteGroup, HatchPatternType.HatchPatternTypePredefined, concretePattern);
            concreteHatch.PatternScale = concretePatternScale;
            // Only the hatch is placed on "SprayedConcrete", and the region keeps the layer given
            // by the template.
            concreteHatch.Layer = "SprayedConcrete";

            concreteGroup.Delete();

            return regionElement;
        }
        #endregion
    }

    /// <summary>
    /// <para> Clase para la creación de la documentación gráfica de sostenimientos en tunel tipo HSI dentro del parámetro 
    /// tipológico NATM; donde el sostenimiento se emplea para estabilizar la excavación incluyendo la corona, la solera y
    /// las paredes o piernas (walls).
    /// </para>
    /// <para>
    /// Se han desarrollado los dibujos de sotenimiento HS en función de la tipología del terreno adyacente entre
    /// tipo HSI o HSII, respectivamente.
    /// </para>
    /// </summary>
    public class AcadSostainmentHSI : AcadSostainmentHS
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase con el manejador único del elemento que la representa en AutoCAD.
        /// El valor del manejador único se expresará en hexadecimal.
        /// </summary>
        /// <param name="handle"></param>
        public AcadSostainmentHSI(string handle) : base(handle)
        {
        }
        public AcadSostainmentHSI()
        {
            // HSI and HSII share this type name and differ only by block name. The keys must be
            // set before Init_NewInstanceOfTemplate reads them.
            TemplateAcDbType = "acDbSostainmentHS";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "SostainmentHSI";

            Init_NewInstanceOfTemplate();
        }
        #endregion
        #region Campos privados
        #endregion
    }

    /// <summary>
    /// <para> Clase para la creación de la documentación gráfica de sostenimientos en tunel tipo HSII dentro del parámetro 
    /// tipológico NATM; donde el sostenimiento se emplea para estabilizar la excavación incluyendo la corona, la solera y
    /// las paredes o piernas (walls).
    /// </para>
    /// <para>
    /// Se han desarrollado los dibujos de sotenimiento HS en función de la tipología del terreno adyacente entre
    /// tipo HSI o HSII, respectivamente.
    /// </para>
    /// </summary>
    public class AcadSostainmentHSII : AcadSostainmentHS
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase con el manejador único del elemento que la representa en AutoCAD.
        /// El valor del manejador único se expresará en hexadecimal.
        /// </summary>
        /// <param name="handle"></param>
        public AcadSostainmentHSII(string handle) : base(handle)
        {
        }
        public AcadSostainmentHSII()
        {
            // Same type name as HSI, and the "SostainmentHSII" block selects the HSII geometry.
            TemplateAcDbType = "acDbSostainmentHS";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "SostainmentHSII";

            Init_NewInstanceOfTemplate();
        }
        #endregion
        #region Campos privados
        #endregion
    }
}
