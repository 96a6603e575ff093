/*
 * Declares how documents are added or opened. Calling Open with only a name opens it read-only
 * with a null password.
 */
using Interop = TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Interfaces
{
    public interface IAcadDocumentsClassI
    {
        AutoCAD.Interop.AcadDocumentClass Add(string TemplateName = "acadiso.dwt");
        AutoCAD.Interop.AcadDocumentClass Open(string Name, bool ReadOnly = true, string Password = null);
    }
}
