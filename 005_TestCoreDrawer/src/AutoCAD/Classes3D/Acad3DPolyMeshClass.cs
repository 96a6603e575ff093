/*
 * Wraps a 3D polygon mesh and exposes only its Coordinates, which are read and written straight
 * through acadLinkBase. It can be built from a live object or from a handle string.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Classes3D
{
    public class Acad3DPolyMeshClass : AcadEntityClass
    {
        public Acad3DPolyMeshClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }

        /// <summary>
        /// The handle is passed to the base constructor and this class does nothing else with it.
        /// </summary>
        public Acad3DPolyMeshClass(string handle):base(handle) { }

        public object Coordinates
        {
            get
            {
                return acadLinkBase.Coordinates;
            }
            set
            {
                acadLinkBase.Coordinates = value;
            }
        }

    }
}
