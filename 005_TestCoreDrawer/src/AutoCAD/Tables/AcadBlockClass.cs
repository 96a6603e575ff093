/*
 * Wraps a block object from the drawing application so callers can read its properties and add
 * entities to it through typed classes. Every member forwards to the late-bound object held in
 * acadLinkBase, and most wrap what comes back in a matching wrapper class. Some helpers convert
 * inputs first: PointF points go through DrawingUtilities, diameters become radii, and rotations
 * go through GrdToRadians. The template helpers insert a block reference, write the InfoTemplate
 * data into it, and then make it visible.
 */
using System;
using System.Linq;
using System.Runtime.InteropServices;
using System.Collections.Generic;

using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Structures;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Classes;
using System.Drawing;
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.JalneRia;
using TestCoreDrawer.JalneRia.H_2015;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadBlockClass : AbstractAcadObject
    {
        protected string masterFileName;
        /// <summary>
        /// Leaves acadLinkBase unassigned, so every member that forwards to it needs the link set
        /// by some other path before use.
        /// </summary>
        public AcadBlockClass() { }

        /// <summary>
        /// Stores the late-bound block as the target that every property and method below forwards
        /// to.
        /// </summary>
        public AcadBlockClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public virtual AcBlockScaling BlockScaling
        {
            get => acadLinkBase.BlockScaling;
            set => acadLinkBase.BlockScaling = value;
        }

        public virtual string Comments
        {
            get => acadLinkBase.Comments;
            set => acadLinkBase.Comments = value;
        }

        public virtual int Count => acadLinkBase.Count;

        public virtual bool Explodable => acadLinkBase.Explodable;

        public virtual bool IsDynamicBlock => acadLinkBase.IsDynamicBlock;

        public virtual bool IsLayout => acadLinkBase.IsLayout;

        public virtual bool IsXRef => acadLinkBase.IsXRef;

        /// <summary>
        /// Builds a new wrapper on each read, so two reads give two different wrapper objects
        /// around the same underlying layout.
        /// </summary>
        public virtual AcadLayoutClass Layout => new AcadLayoutClass(acadLinkBase.Layout);

        public virtual string Name
        {
            get => acadLinkBase.Name;
            set => acadLinkBase.Name = value;
        }

        public virtual PointF Origin
        {
            // Converts between the application's point form and PointF in both directions, so
            // callers never handle the raw point value.
            get => DrawingUtilities.AcadPtToPoint(acadLinkBase.Origin);
            set => acadLinkBase.Origin = DrawingUtilities.PointToAcadPt(value);
        }

        public virtual string Path
        {
            get => acadLinkBase.Path;
            set => acadLinkBase.Path = value;
        }

        public virtual AcInsertUnits Units
        {
            // The raw value comes back untyped and is cast to the enum here; the setter passes the
            // enum straight through.
            get => (AcInsertUnits)acadLinkBase.Units;
            set => acadLinkBase.Units = value;
        }

        public virtual AcadDatabaseClass XRefDatabase => new AcadDatabaseClass(acadLinkBase.XRefDatabase);

        public AcadArcClass AddArc(object Center, double Radius, double StartAngle, double EndAngle)
        {
            return new AcadArcClass(acadLinkBase.AddArc(
                Center,
                Radius,
                StartAngle,
                EndAngle
            ));
        }

        public virtual AcadCircleClass AddCircle(object Center, double Radius)
        {
            return new AcadCircleClass(acadLinkBase.AddCircle(Center, Radius));
        }

        /// <summary>
        /// Takes a diameter rather than a radius and halves it: a diameter of 10 gives a radius of
        /// 5. The centre is converted to the application's point form before the call.
        /// </summary>
        public virtual AcadCircleClass AddCircle(InfoCircle info)
        {
            object center = DrawingUtilities.PointToAcadPt(info.Center);
            var radius = info.Diameter * 0.5;
            return new AcadCircleClass(acadLinkBase.AddCircle(center, radius));
        }

        /// <summary>
        /// Adds one circle per entry, in list order, using the same diameter-to-radius rule as
        /// AddCircle(InfoCircle). An empty list returns an empty array.
        /// </summary>
        public virtual AcadCircleClass[] AddCircles(List<InfoCircle> ListInfos)
        {
            List<AcadCircleClass> list = new List<AcadCircleClass>();
            object center = null;
            double radius = 0;
            foreach (InfoCircle info in ListInfos)
            {
                center = DrawingUtilities.PointToAcadPt(info.Center);
                radius = info.Diameter * 0.5;

                var circle = acadLinkBase.AddCircle(center, radius);
                list.Add(new AcadCircleClass(circle));
            }
            return list.ToArray();
        }

        /// <summary>
        /// Inserts the block named in the template at scale 1 and rotation 0, wraps it as an
        /// AcadEC_ColCir2015, and fills it from the template before making it visible.
        /// </summary>
        public virtual AcadEC_ColCir2015 AddCircleCol(InfoTemplate info)
        {
            var insertionPoint = DrawingUtilities.PointToAcadPt(info.tInsPoint);
            var blockRef = new TestCoreDrawer.JalneRia.H_2015.AcadEC_ColCir2015(acadLinkBase.InsertBlock(insertionPoint, info.tBlockName, 1, 1, 1, 0.0));
            blockRef.Init_WriteTemplateInfo(info);
            blockRef.Visible = true;
            return blockRef;
        }

        public virtual AcadLineClass AddLine(object StartPoint, object EndPoint)
        {
            return new AcadLineClass(acadLinkBase.AddLine(StartPoint, EndPoint));
        }

        public virtual AcadMInsertBlockClass AddMInsertBlock(
            object InsertionPoint, 
            string Name, 
            double Xscale, 
            double Yscale, 
            double Zscale, 
            double Rotation, 
            int NumRows, 
            int NumColumns, 
            int RowSpacing, 
            int ColumnSpacing, 
            string Password = ""
        ) {
            return new AcadMInsertBlockClass(acadLinkBase.AddMInsertBlock(
                InsertionPoint, 
                Name, 
                Xscale, 
                Yscale, 
                Zscale, 
                Rotation, 
                NumRows, 
                NumColumns, 
                RowSpacing, 
                ColumnSpacing, 
                Password
            ));
        }

        public virtual AcadHatchClass AddHatch(
            int PatternType, 
            string PatternName, 
            bool Associativity, 
            object HatchObjectType = null
        ) {
            return new AcadHatchClass(acadLinkBase.AddHatch(
                PatternType, PatternName, Associativity, HatchObjectType
            ));
        }

        public virtual AcadPointClass AddPoint(object Point)
        {
            return new AcadPointClass(acadLinkBase.AddPoint(Point));
        }

        public virtual AcadPolylineClass AddPolyline(object VerticesList)
        {
            return new AcadPolylineClass(acadLinkBase.AddPolyline(VerticesList));
        }

        public virtual AcadRegionClass AddRegion(object ObjectList)
        {
            return new AcadRegionClass(acadLinkBase.AddRegion(ObjectList));
        }

        public virtual AcadTextClass AddText(string TextString, object InsertionPoint, double Height)
        {
            return new AcadTextClass(acadLinkBase.AddText(TextString, InsertionPoint, Height));
        }

        public virtual AcadXlineClass AddXline(object Point1, object Point2)
        {
            return new AcadXlineClass(acadLinkBase.AddXline(Point1, Point2));
        }

        /// <summary>
        /// The dimension methods return the raw late-bound result with no wrapper, so callers work
        /// with it dynamically.
        /// </summary>
        public virtual dynamic AddDimAligned(object ExtLine1Point, object ExtLine2Point, object TextPosition)
        {
            return acadLinkBase.AddDimAligned(ExtLine1Point, ExtLine2Point, TextPosition);
        }

        public virtual dynamic AddDimRotated(object ExtLine1Point, object ExtLine2Point, object DimLineLocation, double RotationAngle)
        {
            return acadLinkBase.AddDimRotated(ExtLine1Point, ExtLine2Point, DimLineLocation, RotationAngle);
        }

        public virtual dynamic AddDimDiametric(object ChordPoint, object FarChordPoint, double LeaderLength)
        {
            return acadLinkBase.AddDimDiametric(ChordPoint, FarChordPoint, LeaderLength);
        }

        public virtual dynamic AddDim3PointAngular(object AngleVertex, object FirstEndPoint, object SecondEndPoint, object TextPoint)
        {
            return acadLinkBase.AddDim3PointAngular(AngleVertex, FirstEndPoint, SecondEndPoint, TextPoint);
        }

        public virtual dynamic AddDimRadial(object Center, object ChordPoint, double LeaderLength)
        {
            return acadLinkBase.AddDimRadial(Center, ChordPoint, LeaderLength);
        }

        public virtual void Bind(bool bPrefixName)
        {
            acadLinkBase.Bind(bPrefixName);
        }

        public void Detach()
        {
            acadLinkBase.Detach();
        }

        public virtual AcadBlockReferenceClass InsertBlock(
            double[] insertPoint,
            string blockName,
            double scaleX,
            double scaleY,
            double scaleZ,
            double rotAngle
        ) {
            // The rotation is passed through GrdToRadians before the insert call; the third
            // InsertBlock overload passes its Rotation argument on unchanged.
            var rotation = DrawingUtilities.GrdToRadians(rotAngle);
            dynamic blockRef = acadLinkBase.InsertBlock(
                insertPoint,
                blockName,
                scaleX,
                scaleY,
                1,
                rotation
            );
            return new AcadBlockReferenceClass(blockRef);
        }

        /// <summary>
        /// Works the same as the double[] overload, except that the PointF is first converted to
        /// the application's point form.
        /// </summary>
        public virtual AcadBlockReferenceClass InsertBlock(
            PointF insertPoint, 
            string blockName, 
            double scaleX, 
            double scaleY, 
            double scaleZ, 
            double rotAngle
        ) {
            var insertionPoint = DrawingUtilities.PointToAcadPt(insertPoint);
            var rotation = DrawingUtilities.GrdToRadians(rotAngle);
            dynamic blockRef = acadLinkBase.InsertBlock(
                insertionPoint, 
                blockName, 
                scaleX, 
                scaleY, 
                1, 
                rotation
            );
            return new AcadBlockReferenceClass(blockRef);
        }

        /// <summary>
        /// Forwards every argument unchanged, with no point or angle conversion, so InsertionPoint
        /// must already be in the application's point form and Rotation in the unit the application
        /// expects.
        /// </summary>
        public virtual AcadBlockReferenceClass InsertBlock(
            object InsertionPoint, 
            string Name, 
            double Xscale, 
            double Yscale, 
            double Zscale, 
            double Rotation, 
            [Optional] object Password
        ) {
            return new AcadBlockReferenceClass(acadLinkBase.InsertBlock(
                InsertionPoint, 
                Name, 
                Xscale, 
                Yscale, 
                Zscale, 
                Rotation, 
                Password
            ));
        }

        /// <summary>
        /// Inserts the template block at unit scale and zero rotation, writes the template info
        /// into the new reference, and only then makes it visible.
        /// </summary>
        public virtual AcadTemplateClass AddTemplate5(InfoTemplate info)
        {
            double[] pt = DrawingUtilities.PointToAcadPt(info.tInsPoint);
            var blockRef = new AcadTemplateClass(acadLinkBase.InsertBlock(pt, info.tBlockName, 1, 1, 1, 0.0));
            blockRef.Init_WriteTemplateInfo(info);
            blockRef.Visible = true;
            return blockRef;
        }

        /// <summary>
        /// Goes through the object-typed InsertBlock overload, passing tFileName in the Password
        /// slot. It then looks the new entity up again by its Handle through the active document
        /// and wraps that object as the template that gets initialized.
        /// </summary>
        public virtual AcadTemplateClass AddTemplate2(InfoTemplate info)
        {
            var blockRef = InsertBlock(DrawingUtilities.PointToAcadPt(info.tInsPoint), info.tBlockName, 1, 1, 1, 0, info.tFileName);
            blockRef.Visible = true;
            // The handle is read from the wrapper returned by InsertBlock, so the template below
            // wraps the object the document returns for that handle rather than the first wrapper.
            var id = blockRef.Handle;
            var entity = new AcadTemplateClass(blockRef.Application.ActiveDocument.HandleToObject(id));
            entity.Init_WriteTemplateInfo(info);
            entity.Visible = true;
            return entity;
        }

        /// <summary>
        /// Unlike AddTemplate5 and AddTemplate2, this inserts at info.acadPoint() and never calls
        /// Init_WriteTemplateInfo, so the reference carries none of the template data.
        /// </summary>
        public virtual AcadTemplateClass AddTemplate(InfoTemplate info)
        {
            var num = new AcadTemplateClass(acadLinkBase.InsertBlock(info.acadPoint(), info.tBlockName, 1, 1, 1, 0.0));
            num.Visible = true;
            return num;
        }

        /// <summary>
        /// Index is passed through unchanged and the result is always wrapped as a general
        /// AcadEntityClass, whatever kind of entity it is.
        /// </summary>
        public virtual AcadEntityClass Item(object Index)
        {
            return new AcadEntityClass(acadLinkBase.Item(Index));
        }

        public virtual void Reload()
        {
            acadLinkBase.Reload();
        }

        public virtual void Unload()
        {
            acadLinkBase.Unload();
        }

        /// <summary>
        /// Forwards the insertion point, width and text unchanged, so InsertionPoint must already
        /// be in the application's point form.
        /// </summary>
        public virtual AcadMTextClass AddMText(
            object InsertionPoint,
            double Width,
            string Text
        )
        {
            return new AcadMTextClass(acadLinkBase.AddMText(
                InsertionPoint,
                Width,
                Text
            ));
        }
    }
}
