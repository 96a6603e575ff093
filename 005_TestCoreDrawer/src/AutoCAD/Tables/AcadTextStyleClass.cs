/*
 * Wraps one linked text style. Name and GetFont reach the linked object through dynamic dispatch,
 * while the font file, height, width, angle and flag properties keep their values on this wrapper.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;
namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadTextStyleClass : AcadEntityClass
    {
        public AcadTextStyleClass(object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }
        public virtual string BigFontFile
        {
            get;
            set;
        }
        public virtual string fontFile
        {
            get;
            set;
        }
        public virtual double Height
        {
            get;
            set;
        }
        public virtual double LastHeight
        {
            get;
            set;
        }
        public virtual string Name
        {
            get
            {
                // Read-only here; the name is fetched from the linked object on each access.
                return ((dynamic)this.acadLinkBase).Name;
            }
        }
        public virtual double ObliqueAngle
        {
            get;
            set;
        }
        public virtual int TextGenerationFlag
        {
            get;
            set;
        }
        public virtual double Width
        {
            get;
            set;
        }
        /// <summary>
        /// The call is forwarded with out arguments, so the linked object's GetFont fills all five
        /// results, and any mismatch in its signature surfaces only at run time.
        /// </summary>
        public virtual void GetFont(out string TypeFace, out bool Bold, out bool Italic, out int Charset, out int PitchAndFamily)
        {
            ((dynamic)this.acadLinkBase).GetFont(out TypeFace, out Bold, out Italic, out Charset, out PitchAndFamily);
        }
        public virtual void SetFont(string TypeFace, bool Bold, bool Italic, int Charset, int PitchAndFamily)
        {
        }
    }
}
