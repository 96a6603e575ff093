/*
 * Wraps a hatch entity in a running AutoCAD session, and most of its properties and methods simply
 * forward to the late-bound object held in acadLinkBase. An instance can wrap an existing object,
 * attach by handle, or be built from lists of boundary entity handles. The list constructor calls
 * CreateGeometry, which shrinks the boundaries, creates and evaluates the hatch, scales everything
 * back up, and then points acadLinkBase at the new hatch. The two static Add methods instead send
 * a scripted hatch command and wrap the last entity in model space. Errors while building from
 * boundaries are shown in a message box, not thrown.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Classes
{
    public class AcadHatchClass : AcadEntityClass
    {
        /// <summary>
        /// Handles of the entities forming the holes; outerObjHandles below holds those forming the
        /// outer loop.
        /// </summary>
        private List<string> innerObjHandles = new List<string>();
        private List<string> outerObjHandles = new List<string>();
        /// <summary>
        /// Its GetHashCode value is passed to AddHatch as the numeric pattern type.
        /// </summary>
        private HatchPatternType patternType;
        private string patternName;
        private bool associativity;
        /// <summary>
        /// Set to 0 by the list constructor and then applied to the created hatch.
        /// </summary>
        private double patternAngle;
        private double patternScale;

        /// <summary>
        /// Wraps an already obtained late-bound object directly, without looking anything up by
        /// handle.
        /// </summary>
        public AcadHatchClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        /// <summary>
        /// Lets the base class attach to the entity identified by this handle; both Add methods use
        /// this path.
        /// </summary>
        public AcadHatchClass(string handle) : base(handle)
        {
        }

        public virtual double Area => acadLinkBase.Area;

        public virtual bool AssociativeHatch
        {
            get { return acadLinkBase.AssociativeHatch; }
            set { acadLinkBase.AssociativeHatch = value; }
        }

        /// <summary>
        /// Each get builds a new wrapper around the current colour object; the setter passes the
        /// wrapper's underlying object back to AutoCAD.
        /// </summary>
        public virtual AcadAcCmColorClass BackgroundColor
        {
            get { return new AcadAcCmColorClass(acadLinkBase.BackgroundColor); }
            set { acadLinkBase.BackgroundColor = (dynamic)value.acadLinkBase; }
        }

        public virtual double Elevation
        {
            get { return acadLinkBase.Elevation; }
            set { acadLinkBase.Elevation = value; }
        }

        public virtual double GradientAngle
        {
            get { return acadLinkBase.GradientAngle; }
            set { acadLinkBase.GradientAngle = value; }
        }

        public virtual bool GradientCentered
        {
            get { return acadLinkBase.GradientCentered; }
            set { acadLinkBase.GradientCentered = value; }
        }

        public virtual AcadAcCmColorClass GradientColor1
        {
            get { return new AcadAcCmColorClass(acadLinkBase.GradientColor1); }
            set { acadLinkBase.GradientColor1 = (dynamic)value.acadLinkBase; }
        }

        public virtual AcadAcCmColorClass GradientColor2
        {
            get { return new AcadAcCmColorClass(acadLinkBase.GradientColor2); }
            set { acadLinkBase.GradientColor2 = (dynamic)value.acadLinkBase; }
        }

        public virtual string GradientName
        {
            get { return acadLinkBase.GradientName; }
            set { acadLinkBase.GradientName = value; }
        }

        public virtual AcHatchObjectType HatchObjectType
        {
            get { return acadLinkBase.HatchObjectType; }
            set { acadLinkBase.HatchObjectType = value; }
        }

        public virtual AcHatchStyle HatchStyle
        {
            get { return acadLinkBase.HatchStyle; }
            set { acadLinkBase.HatchStyle = value; }
        }

        public virtual int NumberOfLoops => acadLinkBase.NumberOfLoops;

        /// <summary>
        /// Converts between PointF and AutoCAD's point array through DrawingUtilities in both
        /// directions.
        /// </summary>
        public virtual PointF Origin
        {
            get { return DrawingUtilities.AcadPtToPoint(acadLinkBase.Origin); }
            set { acadLinkBase.Origin = DrawingUtilities.PointToAcadPt(value); }
        }

        public double PatternAngle
        {
            get { return acadLinkBase.PatternAngle; }
            set { acadLinkBase.PatternAngle = value; }
        }

        public bool PatternDouble
        {
            get { return acadLinkBase.PatternDouble; }
            set
            {
                acadLinkBase.PatternDouble = value;
            }
        }

        /// <summary>
        /// Read-only here; a different pattern is set through SetPattern.
        /// </summary>
        public string PatternName => acadLinkBase.PatternName;

        public double PatternScale
        {
            get { return acadLinkBase.PatternScale; }
            set { acadLinkBase.PatternScale = value; }
        }

        public double PatternSpace
        {
            get { return acadLinkBase.PatternSpace; }
            set { acadLinkBase.PatternSpace = value; }
        }

        public virtual AcPatternType PatternType => acadLinkBase.PatternType;

        /// <summary>
        /// The hatch is built immediately; if the outer list resolves to no entities, acadLinkBase
        /// is left unset.
        /// </summary>
        public AcadHatchClass(List<string> innerObjHandles, List<string> outerObjHandles, HatchPatternType patternType, string name, bool associativity)
        {
            this.outerObjHandles = outerObjHandles;
            this.innerObjHandles = innerObjHandles;
            this.patternType = patternType;
            patternName = name;
            this.associativity = associativity;
            patternAngle = 0;
            CreateGeometry();
        }
        private PointF InsertionPoint
        {
            get { return DrawingUtilities.AcadPtToPoint(acadLinkBase.InsertionPoint); }
            set { acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value); }
        }
        private void CreateGeometry()
        {
            AcadLinkClass acadLink = new AcadLinkClass();
            try
            {
                AcadDocumentClass acadDocumentLinkBase = new AcadDocumentClass(acadLink.GetLink().ActiveDocument);
                // The origin is the base point for shrinking the boundaries and scaling back.
                PointF basePoint = new PointF(0, 0);
                // The same origin in AutoCAD's array form, which ScaleEntity on the hatch takes.
                double[] pt = DrawingUtilities.PointToAcadPt(basePoint);
                // Boundaries are shrunk by 0.001 about the origin before hatching; the hatch and
                // the boundaries are scaled by 1 / 0.001 = 1000 afterwards, back to their size.
                double scale = 0.001;

                AcadEntityArray outerObj = new AcadEntityArray(outerObjHandles);
                AcadEntityArray innerObj = new AcadEntityArray(innerObjHandles);

                // The boundary entities themselves are changed in the drawing; for example a
                // vertex at (5000, 2000) becomes (5, 2) until it is scaled back below.
                outerObj.ScaleEntities(basePoint, scale);
                innerObj.ScaleEntities(basePoint, scale);

                if (!outerObj.IsEmpty)
                {
                    // The hatch is built when the outer boundary has entities; the inner loop is
                    // added only when there are holes. With no outer boundary nothing is created
                    // and no error is shown.
                    AcadHatchClass hatchObj = acadLink.Application.ActiveDocument.ModelSpace.AddHatch(patternType.GetHashCode(), patternName, false, "");
                    hatchObj.AppendOuterLoop(outerObj.Entities);
                    if (!innerObj.IsEmpty) hatchObj.AppendInnerLoop(innerObj.Entities);
                    // Evaluate runs after every loop is appended, so the fill is computed before
                    // the layer, angle and scale are changed.
                    hatchObj.Evaluate();
                    hatchObj.Layer = "HELPER";
                    hatchObj.PatternAngle = patternAngle;
                    // Scaling by 1 / 0.001 = 1000 about the same origin returns the hatch to the
                    // size of the restored boundaries.
                    hatchObj.ScaleEntity(pt, 1 / scale);
                    // From here on, this wrapper stands for the new hatch instead of the temporary
                    // one.
                    acadLinkBase = hatchObj.acadLinkBase;

                    hatchObj.Update();
                }
                // Runs whether or not a hatch was made, so the boundaries end at their original
                // size.
                outerObj.ScaleEntities(basePoint, 1 / scale);
                innerObj.ScaleEntities(basePoint, 1 / scale);
            }
            catch (System.Exception ex)
            {
                // The constructor still returns normally after the message.
                MessageBox.Show(ex.Message);
            }
        }

        public virtual void AppendInnerLoop(object ObjectArray)
        {
            acadLinkBase.AppendInnerLoop(ObjectArray);
        }

        public virtual void AppendOuterLoop(object ObjectArray)
        {
            acadLinkBase.AppendOuterLoop(ObjectArray);
        }

        public virtual void Evaluate()
        {
            acadLinkBase.Evaluate();
        }

        /// <summary>
        /// The loop's entities come back through the out parameter as a late-bound array.
        /// </summary>
        public virtual void GetLoopAt(int Index, out object ObjectArray)
        {
            acadLinkBase.GetLoopAt(Index, out ObjectArray);
        }

        /// <summary>
        /// LoopType tells AutoCAD whether the inserted loop is outer or inner.
        /// </summary>
        public virtual void InsertLoopAt(int Index, AcLoopType LoopType, object ObjectArray)
        {
            acadLinkBase.InsertLoopAt(Index, LoopType, ObjectArray);
        }

        public virtual void SetPattern(int PatternType, string PatternName)
        {
            acadLinkBase.SetPattern(PatternType, PatternName);
        }


        /// <summary>
        /// Sets the thread culture to en-US so the coordinates below are written with a period, not
        /// a comma that would split them. The change stays on the calling thread after the method
        /// returns.
        /// </summary>
        public static AcadHatchClass Add(PointF pickPoint, HatchPatternType patternType, string patternName)
        {
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-US");
            double[] pt = DrawingUtilities.PointToAcadPt(pickPoint);
            StringBuilder sb = new StringBuilder();
            // Sets the hatch pattern name first, then runs the hatch command at the pick point.
            sb.AppendFormat("{0}\n{1}\n", "_hpname",patternName);
            // Coordinates are rounded to two decimals, so (12.345, 6.7) is sent as "12.35,6.70";
            // the Escape character ends the command.
            sb.AppendFormat("{0}\n{1:0.00},{2:0.00}\n{3}", "_hatch", pt[0], pt[1], (char)27 );

            AcadLinkClass acadLink = new AcadLinkClass();
            acadLink.GetLink().ActiveDocument.SendCommand(sb.ToString());
            // The result relies on the new hatch being the most recent entity in model space.
            AcadEntityClass entity = acadLink.GetLink().ActiveDocument.ModelSpace.GetLastEntity();
            AcadHatchClass hatch = new AcadHatchClass(entity.Handle);
            return hatch;
        }
        /// <summary>
        /// No numbers are formatted here, so the culture is left as it is.
        /// </summary>
        public static AcadHatchClass Add(AcadGroupClass acadGroup, HatchPatternType patternType, string patternName)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendFormat("{0}\n{1}\n", "_hpname", patternName);
            // "S" and "g" answer the hatch command's prompts to select objects and then a group,
            // whose name follows.
            sb.AppendFormat("{0}\n{1}\n{2}\n{3}\n{4}", "_hatch", "S", "g", acadGroup.Name, (char)27);

            AcadLinkClass acadLink = new AcadLinkClass();
            acadLink.GetLink().ActiveDocument.SendCommand(sb.ToString());
            AcadEntityClass entity = acadLink.GetLink().ActiveDocument.ModelSpace.GetLastEntity();
            AcadHatchClass hatch = new AcadHatchClass(entity.Handle);
            return hatch;
        }
    }
}
