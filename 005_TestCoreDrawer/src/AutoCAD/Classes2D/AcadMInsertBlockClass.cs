/*
 * Wraps a runtime-bound block reference that is laid out as a grid of rows and columns, exposing
 * it through typed members. Every property except Normal reads or writes straight through to the
 * linked object held in the inherited acadLinkBase, so nothing is cached and each access reaches
 * the drawing. DrawingUtilities converts insertion points between the linked object's point form
 * and PointF in both directions. Explode returns the resulting pieces as generic entity wrappers.
 */
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public class AcadMInsertBlockClass : AcadEntityClass
    {
        /// <summary>
        /// The dynamic object is stored as-is with no type check, so a wrong object only fails at
        /// runtime when one of its members is first used.
        /// </summary>
        public AcadMInsertBlockClass(dynamic acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public virtual int Columns
        {
            get => acadLinkBase.Columns;
            set => acadLinkBase.Columns = value;
        }
        public virtual double ColumnSpacing
        {
            get => acadLinkBase.ColumnSpacing;
            set => acadLinkBase.ColumnSpacing = value;
        }
        public string EffectiveName
        {
            get => acadLinkBase.EffectiveName;
        }
        public virtual bool HasAttributes
        {
            get => acadLinkBase.HasAttributes;
        }
        public PointF InsertionPoint
        {
            // PointF carries only X and Y, so any Z of the insertion point is not represented in
            // this value.
            get => DrawingUtilities.AcadPtToPoint(acadLinkBase.InsertionPoint);
            set => acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value);
        }

        public virtual string InsUnits
        {
            get => acadLinkBase.InsUnits;
        }
        public virtual double InsUnitsFactor
        {
            get => acadLinkBase.InsUnitsFactor;
        }
        public virtual bool IsDynamicBlock
        {
            get => acadLinkBase.IsDynamicBlock;
        }
        public virtual string Name
        {
            get => acadLinkBase.Name;
            set => acadLinkBase.Name = value;
        }
        /// <summary>
        /// Unlike its neighbours, this value is kept on the wrapper and is neither read from nor
        /// written to the linked object.
        /// </summary>
        public virtual dynamic Normal { get; set; }
        public virtual double Rotation
        {
            get => acadLinkBase.Rotation;
            set => acadLinkBase.Rotation = value;
        }
        public virtual int Rows
        {
            get => acadLinkBase.Rows;
            set => acadLinkBase.Rows = value;
        }
        public virtual double RowSpacing
        {
            get => acadLinkBase.RowSpacing;
            set => acadLinkBase.RowSpacing = value;
        }
        public virtual double XScaleFactor
        {
            get => acadLinkBase.XScaleFactor;
            set => acadLinkBase.XScaleFactor = value;
        }
        public virtual double YScaleFactor
        {
            get => acadLinkBase.YScaleFactor;
            set => acadLinkBase.YScaleFactor = value;
        }
        public virtual double ZScaleFactor
        {
            get => acadLinkBase.ZScaleFactor;
            set => acadLinkBase.ZScaleFactor = value;
        }
        public virtual void ConvertToAnonymousBlock()
        {
            acadLinkBase.ConvertToAnonymousBlock();
        }
        public virtual void ConvertToStaticBlock(string newName)
        {
            acadLinkBase.ConvertToStaticBlock(newName);
        }
        public List<AcadEntityClass> Explode()
        {
            List<AcadEntityClass> entities = new List<AcadEntityClass>();
            dynamic ents = acadLinkBase.Explode();
            // The result is indexed up to Length, so it must be an array. An empty array gives an
            // empty list.
            for (int i = 0; i < ents.Length; i++)
            {
                // Each piece gets the base wrapper whatever its actual kind, so callers needing
                // type-specific members must wrap it again.
                AcadEntityClass ent = new AcadEntityClass(ents[i]);
                entities.Add(ent);
            }
            return entities;
        }
    }
}
