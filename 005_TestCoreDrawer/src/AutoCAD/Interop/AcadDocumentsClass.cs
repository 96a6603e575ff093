/*
 * Wraps a document collection reference so that creating or opening a drawing returns a typed
 * AcadDocumentClass around the object the wrapped reference hands back.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Interfaces;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public class AcadDocumentsClass : AbstractAcadObjectsClass<AcadDocumentClass>, IAcadDocumentsClassI
    {
        public AcadDocumentsClass(object acadRef)
        {
            this.acadLinkBase = acadRef;
        }

        /// <summary>
        /// Called with no argument, a new document is created from the acadiso.dwt template name.
        /// </summary>
        public AcadDocumentClass Add(string TemplateName = "acadiso.dwt")
        {
            return new AcadDocumentClass(acadLinkBase.Add(TemplateName));
        }

        public AcadDocumentClass Open(string Name, bool ReadOnly = true, string Password = null )
        {
            return new AcadDocumentClass(acadLinkBase.Open(Name, ReadOnly, Password));
        }
    }
}
