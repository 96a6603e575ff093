using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD;

namespace TestCoreDrawer.ZenneVik
{
    public abstract class Shape
    {
        /// <summary>
        /// Keyed by the name given to AddGeometry; a second entry under the same name throws, so
        /// each shape part needs its own name.
        /// </summary>
        private Dictionary<string, AcadEntityClass> geometry = new Dictionary<string, AcadEntityClass>();

        /// <summary>
        /// Geometric object constructor
        /// </summary>
        public Shape()
        {
        }

        /// <summary>
        /// Geometric object constructor
        /// </summary>
        /// <param name="name"> Shape Name</param>
        public Shape(string name)
        {
            // Only this constructor sets a default point and the "HELPER" layer; the parameterless
            // one leaves Layer and Name null.
            this.Name = name;
            InsertionPoint = new PointF();
            Layer = "HELPER";
        }

        public PointF InsertionPoint { get; set; }
        public string Layer { get; set; }
        public string Name { get; set; }

        public void AddGeometry(string name, AcadEntityClass drawObj)
        {
            this.geometry.Add(name, drawObj);
        }

        /// <summary>
        /// Gestiona el borrado de la figura.
        /// </summary>
        public void Delete()
        {
            // Deletes every CAD entity held but leaves the dictionary filled, so the names stay
            // taken after a delete.
            foreach (var element in this.geometry)
                element.Value.Delete();
        }

        /// <summary>
        /// Obtiene la geometria unitaria
        /// </summary>
        /// <param name="elemName"></param>
        /// <returns></returns>
        public AcadEntityClass GetElement(string elemName)
        {
            // Throws KeyNotFoundException when no part was added under that name.
            return this.geometry[elemName];
        }

        /// <summary>
        /// One handle per stored entity, in the dictionary's enumeration order.
        /// </summary>
        public List<string> GetHandles()
        {
            List<string> ret = new List<string>();
            foreach (var item in this.geometry)
            {
                ret.Add(item.Value.Handle);
            }
            return ret;
        }

        /// <summary>
        /// Inserta el elemento en el model space
        /// </summary>
        public virtual void InsertToModel()
        {
            // Define la capa de los elementos geométricos
            foreach (var element in this.geometry)
                element.Value.Layer = this.Layer;
        }
    }
}
