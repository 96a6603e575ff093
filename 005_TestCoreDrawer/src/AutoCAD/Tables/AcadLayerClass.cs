using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadLayerClass : AcadObjectClass
    {
        /// <summary>
        /// Keeps the passed layer reference in the inherited acadLinkBase; every property below
        /// reads and writes straight through it and holds no copy of its own.
        /// </summary>
        public AcadLayerClass(object acadRef)
        {
            acadLinkBase = acadRef;
        }

        /// <summary>
        /// Casts the wrapped layer's color to AcColor when read; when written, the enum value is
        /// passed on as is.
        /// </summary>
        public AcColor color
        {
            get { return (AcColor)acadLinkBase.color; }
            set { acadLinkBase.color = value; }
        }

        public string Description
        { get { return acadLinkBase.Description; } set { acadLinkBase.Description = value; } }

        public virtual bool Freeze
        { get { return acadLinkBase.Freeze; } set { acadLinkBase.Freeze = value; } }
        public bool LayerOn
        { get { return acadLinkBase.LayerOn; } set { acadLinkBase.LayerOn = value; } }
        public string Linetype
        { get { return acadLinkBase.Linetype; } set { acadLinkBase.Linetype = value; } }
        /// <summary>
        /// Uses the same cast pattern as color, here for line weight.
        /// </summary>
        public ACAD_LWEIGHT Lineweight
        { get { return (ACAD_LWEIGHT)acadLinkBase.Lineweight; } set { acadLinkBase.Lineweight = value; } }

        public bool Lock
        { get { return acadLinkBase.Lock; } set { acadLinkBase.Lock = value; } }

        public string Material
        { get { return acadLinkBase.Material; } set { acadLinkBase.Material = value; } }
        public string Name
        { get { return acadLinkBase.Name; } set { acadLinkBase.Name = value; } }
        public virtual string PlotStyleName
        { get { return acadLinkBase.PlotStyleName; } set { acadLinkBase.PlotStyleName = value; } }

        public bool Plottable
        { get { return acadLinkBase.Plottable; } set { acadLinkBase.Plottable = value; } }
        /// <summary>
        /// Has no setter, so callers can only query it.
        /// </summary>
        public bool Used
        { get { return acadLinkBase.Used; } }

        /// <summary>
        /// Is virtual like Freeze and PlotStyleName, so a derived layer wrapper can override these.
        /// </summary>
        public virtual bool ViewportDefault
        { get { return acadLinkBase.ViewportDefault; } set { acadLinkBase.ViewportDefault = value; } }

        /// <summary>
        /// Copies only color, line type and line weight from info, in that order; other settings
        /// such as Freeze or LayerOn stay unchanged.
        /// </summary>
        public virtual void CustomizeProperties(InfoLayer info)
        {
            color = info.color;
            Linetype = info.Linetype;
            Lineweight = info.Lineweight;
        }
    }
}
