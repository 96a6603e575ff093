using System.Collections.Generic;
using System.Runtime.Remoting.Contexts;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.JalneRia;

// =========================================================
//      MODULO: DIBUJO DRAINAGE
//          FECHA ÚLTIMA MODIFICACIÓN:
//              15/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase con información de diseño del drenaje del túnel en función de las tres tipologías de sotenimiento
    /// del terreno consideradas en el método HS en la guía NATM: Carpeta de recopilación de criterios
    /// técnicos de diseño para proyectos de ala y construcción de túneles [Dic'18].
    /// </summary>
    public abstract class AcadDrainage : AcadTemplateClass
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
        public AcadDrainage()
        {
        }

        /// <summary>
        /// Inicializa la clase con el manejador único del elemento que la representa en AutoCAD.
        /// El valor del manejador único se expresará en hexadecimal.
        /// </summary>
        /// <param name="handle"></param>
        public AcadDrainage(string handle):base(handle)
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
            // The base call inserts the template and returns the closed region that serves as the
            // hatch boundary.
            AcadRegionClass regionElement = base.InsertToModel();

            string concretePattern = "AR-CONC";
            double concretePatternScale = 0.5;
            string concreteHatchName = "DRAINAGE";
            List<AcadEntityClass> hatchElements = new List<AcadEntityClass>();

            hatchElements.Add(regionElement);

            // The group only carries the boundary into AcadHatchClass.Add. It is deleted once the
            // hatch exists, so the group name is free again for the next insertion.
            var concreteGroup = Application.ActiveDocument.Groups.Add(concreteHatchName);
            concreteGroup.AppendItems(hatchElements);

            var concreteHatch = AcadHatchClass.Add(concreteGroup, HatchPatternType.HatchPatternTypePredefined, concretePattern);
            // 0.5 is the AR-CONC pattern scale for drainage, the same as the sprayed concrete
            // hatch.
            concreteHatch.PatternScale = concretePatternScale;

            concreteGroup.AppendItems(concreteHatch);
            // Setting the layer through the group moves both the region and the hatch to
            // "Drainage". This has to happen before the group is deleted.
            concreteGroup.Layer = "Drainage";
            concreteGroup.Delete();

            return regionElement;
        }
        #endregion
    }
}
