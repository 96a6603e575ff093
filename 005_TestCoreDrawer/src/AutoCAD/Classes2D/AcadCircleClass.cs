using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Interop;
using System;
using System.Linq;

namespace TestCoreDrawer.AutoCAD.Classes2D
{
    /// <summary>
    /// Wraps one AutoCAD circle held in acadLinkBase, which is reached late-bound through the
    /// ActiveX API, so member names are only checked at run time.
    /// </summary>
    public class AcadCircleClass : AcadEntityClass
    {
        /// <summary>
        /// Wraps a circle object that already exists in the drawing; nothing is created or changed.
        /// </summary>
        public AcadCircleClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;

        }
        /// <summary>
        /// Finds an existing entity by its handle string through the base class.
        /// </summary>
        public AcadCircleClass(string handle) : base(handle)
        {
        }

        /// <summary>
        /// Creates a new circle in model space of the active document. Any failure is shown in a
        /// message box and not rethrown, so callers get an object with no linked circle instead of
        /// an exception.
        /// </summary>
        public AcadCircleClass(double radius, PointF centerPoint)
        {
            // Gives access to the running AutoCAD application for the active document.
            var LinkToAcad = new AcadLinkClass();
            try
            {
                //convert input centerPoint to a double array since AutoCAD does not work with System.Drawing.PointF (floating point point) but rather 3d double points
                var Center = DrawingUtilities.PointToAcadPt(centerPoint);

                //link AutoCAD to our instance
                acadLinkBase = LinkToAcad.Application.ActiveDocument.ModelSpace.AddCircle(Center, radius).acadLinkBase;

                //put the circle on the HELPER layer that contains the objects part of the demo
                acadLinkBase.Layer = "HELPER";


                //redraw AutoCAD drawing, in case the drawing has just been open and not yet displayed
                acadLinkBase.Update();
            }
            catch (Exception ex)
            {
                //provide error for debugging
                MessageBox.Show(ex.Message);
            }
        }

        // Item from the class AcadCircle, usually communicated via the ActiveX API, 
        //to available through the entity theclass
        public double Area
        {
            // Area, circumference, diameter and radius are linked in AutoCAD, so setting one makes
            // AutoCAD recompute the others. For example, a radius of 2 gives a diameter of 4.
            get { return acadLinkBase.Area; }
            set { this.acadLinkBase.Area = value; }
        }

        // Item from the class AcadCircle, usually communicated via the ActiveX API, 
        //to available through the entity theclass
        public PointF Center
        {
            // AutoCAD keeps the centre as a 3D double point, so reading it returns a PointF and
            // writing it converts back.
            get { return DrawingUtilities.AcadPtToPoint(acadLinkBase.Center); }
            set { this.acadLinkBase.Center = DrawingUtilities.PointToAcadPt(value); }
        }

        // Item from the class AcadCircle, usually communicated via the ActiveX API, 
        //to available through the entity theclass
        public double Circumference
        {
            get { return acadLinkBase.Circumference; }
            set { this.acadLinkBase.Circumference = value; }
        }

        // Item from the class AcadCircle, usually communicated via the ActiveX API, 
        //to available through the entity theclass
        public double Diameter
        {
            get { return acadLinkBase.Diameter; }
            set { this.acadLinkBase.Diameter = value; }
        }

        // Item from the class AcadCircle, usually communicated via the ActiveX API, 
        //to available through the entity theclass
        public double Radius
        {
            get { return acadLinkBase.Radius; }
            set { this.acadLinkBase.Radius = value; }
        }

        //Let's define a few additional functions specific to this class

        //In this case we will create multiple copies of a circle using a rectangular pattern
        //The function will output a List containing all created circles
        //Let's define a few variations of the input using default values
        public virtual List<AcadCircleClass> ArrayRectangular(int NumberOfRows, int NumberOfColumns, double DistBetweenRows, double DistBetweenCols)
        {
            // The base overload takes six values. This method fills the third and last with fixed
            // defaults, so the caller gives only the rows, columns and the two spacings.
            int DefaultNumberOfRows = 1;
            double DefaultDistBetweenCols = 0;

            var acadArrayLinkBase = ArrayRectangular(NumberOfRows, NumberOfColumns, DefaultNumberOfRows, DistBetweenRows, DistBetweenCols, DefaultDistBetweenCols);

            var circleClassArray = new List<AcadCircleClass>();

            // Each returned AutoCAD object is wrapped so callers work only with AcadCircleClass.
            // An empty result gives an empty list.
            foreach (var acadCircLinkBase in (System.Collections.IEnumerable)acadArrayLinkBase)
            {
                //convert AutoCAD Circles to AcadCircleClass object types
                circleClassArray.Add(new AcadCircleClass(acadCircLinkBase));
            }

            return circleClassArray;

        }

        /// <summary>
        /// Copies the circle along one row, keeping the row count at 1.
        /// </summary>
        public virtual List<AcadCircleClass> ArrayRectangularX(int NumberOfColumns, double DistBetweenCols)
        {
            int DefaultNumberOfRows = 1;
            double DefaultDistBetweenRows = 1;
            double DefaultDistBetweenCols = 0;

            var acadArrayLinkBase = ArrayRectangular(DefaultNumberOfRows, NumberOfColumns, DefaultNumberOfRows, DefaultDistBetweenRows, DistBetweenCols, DefaultDistBetweenCols);

            var circleClassArray = new List<AcadCircleClass>();

            foreach (var acadCircLinkBase in (System.Collections.IEnumerable)acadArrayLinkBase)
            {
                //convert AutoCAD Circles to AcadCircleClass object types
                circleClassArray.Add(new AcadCircleClass(acadCircLinkBase));
            }

            return circleClassArray;

        }

        /// <summary>
        /// Copies the circle along one column, keeping the column count at 1.
        /// </summary>
        public virtual List<AcadCircleClass> ArrayRectangularY(int NumberOfRows, double DistBetweenRows)
        {
            int DefaultNumberOfRows = 1;
            int DefaultNumberOfColumns = 1;
            double DefaultDistBetweenRows = 1;
            double DefaultDistBetweenCols = 0;

            var acadArrayLinkBase = ArrayRectangular(NumberOfRows, DefaultNumberOfColumns, DefaultNumberOfRows, DistBetweenRows, DefaultDistBetweenRows, DefaultDistBetweenCols);

            var circleClassArray = new List<AcadCircleClass>();

            foreach (var acadCircLinkBase in (System.Collections.IEnumerable)acadArrayLinkBase)
            {
                //convert AutoCAD Circles to AcadCircleClass object types
                circleClassArray.Add(new AcadCircleClass(acadCircLinkBase));
            }

            return circleClassArray;

        }

    }
}
