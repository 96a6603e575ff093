/*
 * Wraps a 3D face entity by forwarding every property read and write straight to the object held
 * in acadLinkBase, with no checks, caching or conversion. The four edge flags are plain booleans,
 * and Coordinates passes whatever object it is given through unchanged.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Classes3D
{
    public class Acad3DFaceClass : AcadEntityClass
    {
        /// <summary>
        /// Takes an object that is already live and stores it as the forwarding target, so every
        /// later property access acts on that same instance.
        /// </summary>
        public Acad3DFaceClass(object acadLinkVar)
        {
            acadLinkBase = acadLinkVar;
        }

        /// <summary>
        /// Each VisibilityEdge property reads and writes the same-named member of acadLinkBase,
        /// which is resolved at run time, so a wrong target type only fails when the property is
        /// used.
        /// </summary>
        public bool VisibilityEdge1
        {
            get
            {
                return acadLinkBase.VisibilityEdge1;
            }
            set
            {
                this.acadLinkBase.VisibilityEdge1 = value;
            }

        }

        public bool VisibilityEdge2
        {
            get
            {
                return acadLinkBase.VisibilityEdge2;
            }
            set
            {
                this.acadLinkBase.VisibilityEdge2 = value;
            }

        }


        public bool VisibilityEdge3
        {
            get
            {
                return acadLinkBase.VisibilityEdge3;
            }
            set
            {
                this.acadLinkBase.VisibilityEdge3 = value;
            }

        }

        public bool VisibilityEdge4
        {
            get
            {
                return acadLinkBase.VisibilityEdge4;
            }
            set
            {
                this.acadLinkBase.VisibilityEdge4 = value;
            }

        }

        /// <summary>
        /// Typed as object, so callers must cast the result themselves; the setter hands the value
        /// to acadLinkBase exactly as given.
        /// </summary>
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
