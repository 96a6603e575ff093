using System.Drawing;
using TestCoreDrawer.AutoCAD.Classes2D;

// =========================================================
//          MODULO: PLANTILLA DIBUJO SOSTENIMIENTO HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase para definir el perfil de la excavación. Solo contiene un elemento gráfico circular
    /// </summary>
    public class CircularProfile : Shape
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        private double radiusExcavation;
        #endregion

        #region Propiedades de clase
        #endregion

        #region Constructor/ destructor
        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public CircularProfile(string name, double radiusExc) : base(name)
        {
            // The radius is stored before SetGeometry, which reads it.
            radiusExcavation = radiusExc;
            Layer = "HELPER";

            SetGeometry();
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Inserta el elemento gráfico circular del perfil de excavación centrado en el punto de inserción.
        /// </summary>
        private void SetGeometry()
        {
            PointF centerPoint = InsertionPoint;

            // A single full circle centred on the insertion point; "Wall" is its lookup key.
            AcadCircleClass wallElement = new AcadCircleClass(radiusExcavation, centerPoint);

            AddGeometry("Wall", wallElement);
        }
        #endregion
    }
}
