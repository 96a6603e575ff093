/*
 * Wraps a drawing entity reference held in acadLinkBase, which is inherited from AcadObjectClass,
 * and forwards each property get or set and each method call straight to it. The constructors fix
 * that reference either from an existing object or by resolving a handle string through the active
 * document. Paired methods differ only in what they return: Mirror and Mirror3D pass back the raw
 * result, while Copy, Mirror1 and Mirror3D1 wrap the returned object in a new AcadEntityClass so
 * callers can keep using the typed members.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD
{
    public class AcadEntityClass : AcadObjectClass
    {
        /// <summary>
        /// Does not assign acadLinkBase itself, so it holds whatever the base class gives it until
        /// something sets it, and every member here reads that reference.
        /// </summary>
        public AcadEntityClass()
        {
        }

        /// <summary>
        /// Stores the given reference as it is; this class does no check on its type or on null.
        /// </summary>
        public AcadEntityClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }

        /// <summary>
        /// Protected so derived classes can bind to an entity by its handle; the lookup runs once,
        /// here, against whichever document is active at construction time.
        /// </summary>
        protected AcadEntityClass(string acadHandle)
        {
            acadLinkBase = Application.ActiveDocument.HandleToObject(acadHandle);
        }

        #region Public Properties

        /// <summary>
        /// Each property below reads or writes the underlying entity on every access, with no
        /// caching in this class, so a get returns the entity's current value.
        /// </summary>
        public AcColor color
        {
            get { return acadLinkBase.color; }
            set { acadLinkBase.color = value; }
        }

        public string EntityName
        {
            get { return acadLinkBase.EntityName; }
        }

        public string EntityTranparency
        {
            get { return acadLinkBase.EntityTranparency; }
            set { acadLinkBase.EntityTranparency = value; }
        }

        public int EntityType
        {
            get { return acadLinkBase.EntityType; }
        }

        public string Layer
        {
            get { return acadLinkBase.Layer; }
            set { acadLinkBase.Layer = value; }
        }

        public string Linetype
        {
            get { return acadLinkBase.Linetype; }
            set { acadLinkBase.Linetype = value; }
        }

        public double LinetypeScale
        {
            get { return acadLinkBase.LinetypeScale; }
            set { acadLinkBase.LinetypeScale = value; }
        }

        public ACAD_LWEIGHT Lineweight
        {
            get { return acadLinkBase.Lineweight; }
            set { acadLinkBase.Lineweight = value; }
        }

        public string Material
        {
            get { return acadLinkBase.Material; }
            set { acadLinkBase.Material = value; }
        }

        public string PlotStyleName
        {
            get { return acadLinkBase.PlotStyleName; }
            set { acadLinkBase.PlotStyleName = value; }
        }

        public bool Visible
        {
            get { return acadLinkBase.Visible; }
            set { acadLinkBase.Visible = value; }
        }

        public double Length
        {
            get { return acadLinkBase.Length; }
        }
        #endregion

        #region Public Methods

        /// <summary>
        /// Forwards the arguments unchanged and returns the raw result, not wrapped as
        /// AcadEntityClass.
        /// </summary>
        public virtual object ArrayPolar(int NumberOfObjects, double AngleToFill, object CenterPoint)
        {
            return acadLinkBase.ArrayPolar(NumberOfObjects, AngleToFill, CenterPoint);
        }

        public virtual object ArrayRectangular(int NumberOfRows, int NumberOfColumns, int NumberOfLevels,
                                               double DistBetweenRows, double DistBetweenCols, double DistBetweenLevels)
        {
            return acadLinkBase.ArrayRectangular(NumberOfRows, NumberOfColumns, NumberOfLevels, DistBetweenRows, DistBetweenCols, DistBetweenLevels);
        }

        /// <summary>
        /// The copy is wrapped as a plain AcadEntityClass even when this is called on a derived
        /// class, so a subclass that needs its own wrapper type has to override this method.
        /// </summary>
        public virtual AcadEntityClass Copy()
        {
            return new AcadEntityClass(acadLinkBase.Copy());
        }

        public void Highlight(bool HighlightFlag)
        {
            acadLinkBase.Highlight(HighlightFlag);
        }

        /// <summary>
        /// Returns the raw result; Mirror1 below makes the same call but wraps its result.
        /// </summary>
        public virtual object Mirror(object Point1, object Point2)
        {
            return acadLinkBase.Mirror(Point1, Point2);
        }

        /// <summary>
        /// Эта функция позволяет отражать объект в существующем чертеже.
        /// </summary>
        /// <param name="Point1">Первая точка оси симметрии, относительно которой будет зеркально отображен объект.</param>
        /// <param name="Point2">Вторая точка оси симметрии, относительно которой будет зеркально отображен объект.</param>
        /// <returns>Откопированный объект</returns>
        public virtual AcadEntityClass Mirror1(object Point1, object Point2)
        {
            return new AcadEntityClass(acadLinkBase.Mirror(Point1, Point2));
        }

        public virtual object Mirror3D(object Point1, object Point2, object point3)
        {
            return acadLinkBase.Mirror3D(Point1, Point2, point3);
        }

        /// <summary>
        /// Makes the same call as Mirror3D, with the result wrapped in a new AcadEntityClass.
        /// </summary>
        public virtual AcadEntityClass Mirror3D1(object Point1, object Point2, object point3)
        {
            return new AcadEntityClass(acadLinkBase.Mirror3D(Point1, Point2, point3));
        }

        /// <summary>
        /// Move, Rotate, Rotate3D and ScaleEntity change the entity in place and return nothing,
        /// unlike the array and mirror methods.
        /// </summary>
        public virtual void Move(object FromPoint, object ToPoint)
        {
            acadLinkBase.Move(FromPoint, ToPoint);
        }

        public virtual void Rotate(object BasePoint, double RotationAngle)
        {
            acadLinkBase.Rotate(BasePoint, RotationAngle);
        }

        public virtual void Rotate3D(object Point1, object Point2, double RotationAngle)
        {
            acadLinkBase.Rotate3D(Point1, Point2, RotationAngle);
        }

        public virtual void ScaleEntity(object BasePoint, double ScaleFactor)
        {
            acadLinkBase.ScaleEntity(BasePoint, ScaleFactor);
        }

        /// <summary>
        /// Forwards Update with no arguments and no result; no other member here calls it, so
        /// refreshing the entity after changes is left to the caller.
        /// </summary>
        public virtual void Update()
        {
            acadLinkBase.Update();
        }
        #endregion
    }
}
