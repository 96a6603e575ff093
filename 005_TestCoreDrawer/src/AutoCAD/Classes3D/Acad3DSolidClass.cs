/*
 * Wraps a 3D solid, forwarding Coordinates both ways and exposing Volume as a read-only object
 * taken directly from acadLinkBase.
 */
namespace TestCoreDrawer.AutoCAD.Classes3D
{
    public class Acad3DSolidClass : AcadEntityClass
    {
        public Acad3DSolidClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }

        public Acad3DSolidClass(string handle) : base(handle) { }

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


        /// <summary>
        /// Has no setter, and the value is returned as an untyped object that the caller must
        /// convert.
        /// </summary>
        public object Volume
        {
            get
            {
                return acadLinkBase.Volume;
            }
        }

    }
}
