/*
 * Wraps a layout object given to the constructor. Most properties read and write straight through
 * to that object. CenterPlot and ConfigName instead keep their own values on this wrapper and
 * never reach the wrapped object.
 */
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLayoutClass2 : AcadObjectClass
    {
        public AcadLayoutClass2( object acadLinkedVar) : base()
        {
            acadLinkBase = acadLinkedVar;
        }
       
        /// <summary>
        /// Creates a new AcadBlockClass on every read, so two reads return separate wrappers around
        /// the same block.
        /// </summary>
        public AcadBlockClass Block => new AcadBlockClass(acadLinkBase.Block);
        public virtual string CanonicalMediaName { get => acadLinkBase.CanonicalMediaName; set => acadLinkBase.CanonicalMediaName = value; }
        public virtual bool CenterPlot { get; set; }
        public virtual string ConfigName { get; set; }
        public bool ModelType { get => acadLinkBase.ModelType; set => acadLinkBase.ModelType = value; }

        public string Name => acadLinkBase.Name;

        public AcPlotPaperUnits PaperUnits { get => acadLinkBase.PaperUnits; set => acadLinkBase.PaperUnits = value; }
       
    }
}
