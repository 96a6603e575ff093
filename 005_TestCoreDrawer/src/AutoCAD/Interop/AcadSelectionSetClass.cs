/*
 * Wraps a selection set reference: the constructor stores it in acadLinkBase, and each member
 * passes its arguments unchanged to that reference. Item is the one member that wraps its result,
 * returning a new AcadEntityClass around the entity found at the given index.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public class AcadSelectionSetClass : AbstractAcadObject
    {
        public AcadSelectionSetClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }

        public virtual int Count => acadLinkBase.Count;

        public virtual string Name => acadLinkBase.Name;

        public virtual void AddItems(object pSelSet) => acadLinkBase.AddItems(pSelSet);

        public virtual void Clear() => acadLinkBase.Clear();

        public virtual void Delete() => acadLinkBase.Delete();

        public virtual void Erase() => acadLinkBase.Erase();

        public void Highlight(bool HighlightFlag) => acadLinkBase.Highlight(HighlightFlag);

        public virtual AcadEntityClass Item(object index) => new AcadEntityClass(acadLinkBase.Item(index));

        public virtual void RemoveItems(object Objects) => acadLinkBase.RemoveItems(Objects);

        /// <summary>
        /// Mode goes through as an AcSelect enum value, while the points and filter arguments are
        /// plain objects, so only the wrapped reference checks their shape.
        /// </summary>
        public virtual void Select(AcSelect Mode, object Point1, object Point2, object FilterType, object FilterData) =>
            acadLinkBase.Select(Mode, Point1, Point2, FilterType, FilterData);

        public virtual void SelectAtPoint(object Point, object FilterType, object FilterData) =>
            acadLinkBase.SelectAtPoint(Point, FilterType, FilterData);
    }
}
