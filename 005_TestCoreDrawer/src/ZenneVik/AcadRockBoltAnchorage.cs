using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;

// =========================================================
//          MODULO: DIBUJO ANCLAJES SOSTENIMIENTOS HS
//          FECHA ÚLTIMA MODIFICACIÓN:
//              26/07/2020  Versión inicial
// =========================================================

namespace TestCoreDrawer.ZenneVik
{
    /// <summary>
    /// Clase para el cálculo del número de pernos y su posición sobre un miembro estructural del sotenimiento. Estos miembros pueden
    /// ser de naturaleza lineal o circular; y con información sobre la separación de los mismos, su longitud y longitud de núcleo activo (RockBolt)
    /// </summary>
    public class AcadRockBoltAnchorage
    {
        #region Nested classes
        #endregion

        #region Campos de clase
        /// <summary>
        /// This is true by default and set to false only for End alignment. It decides which end
        /// the bolts start from and the sign of the array angle.
        /// </summary>
        public bool isCounterClockWise = true;
        #endregion

        #region Propiedades de clase
        public List<AcadEntityClass> StabElements { get; private set; }
        public List<AcadEntityClass> AnchorageElements { get; private set; }
        public AcadBoltInfo BoltInfo { get; set; }
        public AcadAnchorAlignation Alignation { get; private set; }
        /// <summary>
        /// This is the offset before the first bolt on the first element. It is reset to 0 in the
        /// constructor and replaced for Middle alignment.
        /// </summary>
        public double Delta { get; set; }

        public string Layer { get; set; }
        public double StabLength
        {
            get
            {
                double stabLength = 0;

                foreach (var stabElement in StabElements)
                {

                    // The length is the sum of all element lengths, used to centre the bolts for
                    // Middle alignment.
                    stabLength += stabElement.Length;
                }

                return stabLength;
            }

        }
        #endregion

        #region Constructor/ destructor

        /// <summary>
        /// Inicializa la clase
        /// </summary>
        public AcadRockBoltAnchorage(List<AcadEntityClass> stabElements, AcadBoltInfo boltInfo, AcadAnchorAlignation alignation)
        {
            StabElements = stabElements;
            BoltInfo = boltInfo;
            Alignation = alignation;
            Delta = 0;

            if (Alignation == AcadAnchorAlignation.End)
            {
                // Reverse changes the list that was passed in, so the caller's list order flips
                // too. The elements are then walked from the far end.
                StabElements.Reverse();
                isCounterClockWise = false;
            }
        }
        #endregion

        #region Campos privados
        #endregion

        #region Métodos de clase
        /// <summary>
        /// Inserta en AutoCAD los pernos de anclaje relativas al sotenimiento. 
        /// Solo permite trabajar con elementos rectos y arcos
        /// </summary>
        public void InsertToModel()
        {
            double _deltaSegment = Delta;
            if (Alignation == AcadAnchorAlignation.Middle)
            {
                // For Middle alignment the bolts are centred on the full length. Example: length
                // 10 with 5 bolts at 1.5 gives (10 - 6) / 2 = 2.
                _deltaSegment = (StabLength - (BoltInfo.NoBolts - 1) * BoltInfo.Separation) / 2;
            }

            // Only line and arc elements are handled, and any other ObjectName is skipped with the
            // offset left unchanged.
            foreach (var stabElement in StabElements)
            {
                string elementName = stabElement.ObjectName;

                switch (elementName)
                {
                    case "AcDbLineClass":
                        {
                            InsertLinearAnchorage(stabElement, ref _deltaSegment);
                            break;
                        }

                    case "AcDbArcClass":
                        {
                            InsertCurvedAnchorage(stabElement, ref _deltaSegment);
                            break;
                        }
                }
            }
        }

        private void InsertLinearAnchorage(AcadEntityClass element, ref double deltaSegment)
        {
            //1 If the support line stands over the perpendicular distance (recibey)[rock bolt diameter],
            //  keep the point A for alignment.
            //2 If the support line is placed below the perpendicular distance (recibey) [rock bolt diameter],
            //  keep the point B for alignment.
            double alignmenScalar = 0;

            // Selecciona la línea base [para inserción de bloque] ---> acero
            // -----------------------
            AcadLineClass boltLine;
            AcadLineClass lineA = (AcadLineClass)element;
            // The second line is offset by the bolt length, and the bolt line runs
            // between matching ends of the two lines.
            AcadLineClass lineB = lineA.Offset(-BoltInfo.Length);

            if (isCounterClockWise)
            {
                alignmenScalar = 1;
                boltLine = new AcadLineClass(lineA.StartPoint, lineB.StartPoint);
            }
            else
            {
                alignmenScalar = -1;
                boltLine = new AcadLineClass(lineA.EndPoint, lineB.EndPoint);
            }

            // The bolt is moved along by the carried offset, with the sign following the traversal
            // direction.
            boltLine = boltLine.Offset(alignmenScalar * deltaSegment);
            boltLine.Layer = Layer;

            // Establece los parámetros de anclaje
            // ------------------------------------
            AcadBoltInfo boltInfo = new AcadBoltInfo();
            boltInfo.Length = BoltInfo.Length;
            boltInfo.Separation = BoltInfo.Separation;
            // The bolt count is taken over the length left after the offset.
            boltInfo.NoBolts = AcadStabAnchorInfo.GetNoBolts(lineA.Length - deltaSegment, boltInfo.Separation);

            AcadStabAnchorInfo anchorInfo = new AcadStabAnchorInfo(lineA.Length - deltaSegment, boltInfo);            

            AnchorageElements = new List<AcadEntityClass>();
            for (int i = 0; i < anchorInfo.BoltInfo.NoBolts; i++)
            {
                AcadLineClass bolt = boltLine.Offset(alignmenScalar * i * anchorInfo.BoltInfo.Separation);
                bolt.Layer = Layer;
                AnchorageElements.Add(bolt);
            }

            // The offset for the next element is the separation minus the leftover, so spacing
            // stays even across joints. Example: separation 1.5 and leftover 0.5 mean the next
            // element starts 1.0 in.
            deltaSegment = anchorInfo.BoltInfo.Separation - anchorInfo.OuterSegment;
        }

        private void InsertCurvedAnchorage(AcadEntityClass element, ref double deltaSegment)
        {
            //1 If the support line stands over the perpendicular distance (recibey)[rock bolt diameter],
            //  keep the point A for alignment.
            //2 If the support line is placed below the perpendicular distance (recibey) [rock bolt diameter],
            //  keep the point B for alignment.
            int alignmenScalar = 0;

            AcadArcClass arcA = (AcadArcClass)element;

            // An arc shorter than the carried offset gets no bolts and leaves deltaSegment
            // unchanged for the next element.
            if (arcA.ArcLength >= deltaSegment)
            {
                // Determina la información del anclaje para el desarrollo de los pernos en el sentido del 
                // desarrollo - longitud perimetral del sostenimiento
                // ------------------------------------------------------
                AcadBoltInfo boltInfo = new AcadBoltInfo();
                boltInfo.Length = BoltInfo.Length;
                boltInfo.Separation = BoltInfo.Separation;
                // The count uses only the arc length after the offset.
                boltInfo.NoBolts = AcadStabAnchorInfo.GetNoBolts(arcA.ArcLength - deltaSegment, boltInfo.Separation);

                // The angles are computed on the arc length left after the offset.
                AcadStabArcAnchorInfo anchorInfo = new AcadStabArcAnchorInfo(arcA.Radius, arcA.ArcLength - deltaSegment, boltInfo);                
                               
                // Para la inserción del bloque de 'anclaje base'; trabaja con elementos lineales no circunferenciales
                PointF pointA = new PointF();
                PointF pointB = new PointF();

                if (isCounterClockWise)
                {
                    alignmenScalar = 1;
                    // The start is trimmed by the offset turned into an angle (length / radius).
                    // The original angle is restored once the bolt points are taken.
                    double startAngle = arcA.StartAngle;
                    arcA.StartAngle = arcA.StartAngle + alignmenScalar * deltaSegment / arcA.Radius;
                    // The arc offset by bolt length gives the outer end point of the bolt.
                    AcadArcClass arcB = arcA.Offset(BoltInfo.Length);

                    pointA = arcA.StartPoint;
                    pointB = arcB.StartPoint;
                    arcA.StartAngle = startAngle;
                }
                else
                {
                    alignmenScalar = -1;
                    // For clockwise traversal the end is trimmed instead, and the first bolt sits
                    // at the new end.
                    double endAngle = arcA.EndAngle;
                    arcA.EndAngle = arcA.EndAngle + alignmenScalar * deltaSegment / arcA.Radius;
                    AcadArcClass arcB = arcA.Offset(BoltInfo.Length);

                    pointA = arcA.EndPoint;
                    pointB = arcB.EndPoint;
                    arcA.EndAngle = endAngle;
                }

                AcadLineClass lineA = new AcadLineClass(pointA, pointB);
                lineA.Layer = Layer;

                // The first bolt is copied NoBolts times about the arc centre over InnerAngle,
                // with the sign setting the direction. Each line or arc replaces AnchorageElements,
                // so after the loop it holds the bolts of the last element processed.
                AnchorageElements = ((object[])lineA.ArrayPolar(anchorInfo.BoltInfo.NoBolts, alignmenScalar * anchorInfo.InnerAngle, AutoCAD.Interop.DrawingUtilities.PointToAcadPt(arcA.Center))).Select(o => new AcadEntityClass(o)).ToList();

                // The offset is carried to the next element as separation minus leftover, the same
                // as for lines.
                deltaSegment = anchorInfo.BoltInfo.Separation - anchorInfo.OuterSegment;
            }     
        }
        #endregion
    }

    /// <summary>
    /// Posición de anclaje del elemento estabilizador calculado
    /// </summary>
    public enum AcadAnchorAlignation : uint
    {
        /// <summary>
        /// Start lays bolts from the element start, End reverses order and direction, and Middle
        /// centres them on the total length.
        /// </summary>
        Start = 0,
        End = 1,
        Middle = 2
    }

}
