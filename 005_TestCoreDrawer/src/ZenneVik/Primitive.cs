/*
 * Wraps one drawing entity, located by its handle string in the active document of a linked
 * drawing application, and lets code edit it through late-bound dynamic calls. Each operation
 * looks the entity up again by AcadHandle and converts PointF values to and from the application's
 * double-array points through DrawingUtilities. The link field must be set before most members
 * run, either by InsertToModel or by reading AcadApplication. Mirror changes AcadHandle, so later
 * calls act on the mirrored object.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.ZenneVik
{
    public abstract class Primitive
    {
        protected object acadLinkBase;

        protected AcadLinkClass link;

        /// <summary>
        /// Creates the link only on first use and then reuses it.
        /// </summary>
        protected AcadLinkClass GetLinkedClass() => link ?? (link = new AcadLinkClass());

        protected AcadApplicationClass AcadApplication => GetLinkedClass().GetLink();

        public PointF InsertPoint { get; set; }

        public string AcadHandle { get; set; }

        public string Layer { get; set; }

        public PrimitiveType Type { get; set; }

        private List<PointF> points = new List<PointF>();

        public List<PointF> Points { get => points; set => points = value; }

        /// <summary>
        /// New primitives default to the HELPER layer, an empty handle and the AcPrimitive type, so
        /// AcadHandle must be set before any drawing call.
        /// </summary>
        public Primitive()
        {
            Layer = "HELPER";
            AcadHandle = string.Empty;
            Type = PrimitiveType.AcPrimitive;
        }

        /// <summary>
        /// Always replaces the link with a new one, then moves the entity onto the document's
        /// active layer instead of the Layer property.
        /// </summary>
        public virtual void InsertToModel()
        {
            link = new AcadLinkClass();

            dynamic primitive = AcadApplication.ActiveDocument.HandleToObject(AcadHandle);
            AcadLayerClass layer = AcadApplication.ActiveDocument.ActiveLayer;
            primitive.Layer = layer.Name;
        }

        /// <summary>
        /// The base returns 0; derived types can override it with a real length.
        /// </summary>
        public virtual double GetLength() => 0;

        /// <summary>
        /// Reads and writes the entity's StartPoint directly, so the entity must have that
        /// property.
        /// </summary>
        public virtual PointF StartPoint
        { 
            get
            {
                dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
                return DrawingUtilities.AcadPtToPoint(primitive.StartPoint);
            }
            
            set
            {
                dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
                primitive.StartPoint = DrawingUtilities.PointToAcadPt(value);
            }
        }

        public virtual PointF EndPoint
        {
            get
            {
                dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
                return DrawingUtilities.AcadPtToPoint(primitive.EndPoint);
            }

            set
            {
                dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
                primitive.EndPoint = DrawingUtilities.PointToAcadPt(value);
            }
        }

        /// <summary>
        /// The application fills both corners as objects; each is cast to double[] before it is
        /// converted.
        /// </summary>
        public void GetBoundingBox(out PointF ptLeftBottom, out PointF ptRightTop)
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            object ptLB = new object();
            object ptRT = new object();
            primitive.GetBoundingBox(out ptLB, out ptRT);
            ptLeftBottom = DrawingUtilities.AcadPtToPoint(ptLB as double[]);
            ptRightTop = DrawingUtilities.AcadPtToPoint(ptRT as double[]);
        }

        public void Delete()
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            primitive.Delete();
        }

        /// <summary>
        /// The Layer property is applied before the array is made. The array is skipped when the
        /// count or the angle is zero: for example, 4 copies at 0 radians give a product of 0, so
        /// nothing is arrayed.
        /// </summary>
        public void InsertArrayPolar(int nroObj, double angleRad, PointF center)
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            primitive.Layer = Layer;
            if(angleRad * nroObj  != 0)
            {
                double[] centerPt = DrawingUtilities.PointToAcadPt(center);
                primitive.ArrayPolar(nroObj, angleRad, centerPt);
            }
        }

        public void InsertArrayRectangular(int noRows, int noCols, int noLevels, double rowSeparation,
            double colSeparation, double levelSeparation)
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            primitive.Layer = Layer;
            primitive.ArrayRectangular(noRows, noCols, noLevels, rowSeparation, colSeparation, levelSeparation);
        }

        public void Move(PointF fromPt, PointF toPt)
        {
            double[] fromAutocadPt = DrawingUtilities.PointToAcadPt(fromPt);
            double[] toAutocadPt = DrawingUtilities.PointToAcadPt(toPt);
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            primitive.Move(fromAutocadPt, toAutocadPt);   
        }

        /// <summary>
        /// Returns the copy's handle; this object keeps pointing at the original entity.
        /// </summary>
        public string Copy()
        {
            string copiedHandle = string.Empty;

            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            dynamic copiedObj = primitive.Copy();
            copiedHandle = copiedObj.Handle;

            return copiedHandle;
        }

        public void Rotate(PointF center, double angleRad)
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);
            double[] autocadCenter = DrawingUtilities.PointToAcadPt(center);
            primitive.Rotate(autocadCenter, angleRad);
        }

        /// <summary>
        /// After this call, AcadHandle holds the handle of the object that Mirror returns, so later
        /// moves, deletes and queries go to that object.
        /// </summary>
        public virtual void Mirror(PointF point1, PointF point2)
        {
            dynamic primitive = link.GetLink().ActiveDocument.HandleToObject(AcadHandle);

            double[] ptLeft = DrawingUtilities.PointToAcadPt(point1);
            double[] ptRight = DrawingUtilities.PointToAcadPt(point2);

            dynamic mirroredObj = primitive.Mirror(ptLeft, ptRight);
            AcadHandle = mirroredObj.Handle;
        }
    }
}
