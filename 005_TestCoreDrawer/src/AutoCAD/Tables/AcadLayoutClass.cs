/*
 * Wraps a late-bound layout object, reading and writing most properties straight through to it,
 * while CenterPlot and ConfigName keep their values only in this wrapper.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLayoutClass : AcadObjectClass
    {
        public AcadLayoutClass( dynamic acadLinkedVar ) => acadLinkBase = acadLinkedVar;

        /// <summary>
        /// Each read builds a new wrapper around the linked block, so repeated reads give separate
        /// instances.
        /// </summary>
        public new AcadBlockClass Block => new AcadBlockClass(acadLinkBase.Block);

        public virtual string CanonicalMediaName
        {
            get => acadLinkBase.CanonicalMediaName;
            set => acadLinkBase.CanonicalMediaName = value;
        }

        /// <summary>
        /// Not forwarded, so setting it leaves the linked layout unchanged.
        /// </summary>
        public virtual bool CenterPlot { get; set; }

        public virtual string ConfigName { get; set; }

        public bool ModelType
        {
            get => acadLinkBase.ModelType;
            set => acadLinkBase.ModelType = value;
        }

        public string Name => acadLinkBase.Name;

        public AcPlotPaperUnits PaperUnits
        {
            get => acadLinkBase.PaperUnits;
            set => acadLinkBase.PaperUnits = value;
        }
    }
}
