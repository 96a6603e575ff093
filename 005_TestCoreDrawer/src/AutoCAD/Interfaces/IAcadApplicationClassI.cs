/*
 * Declares the application-level contract: get-only access to the active document, the document
 * collection and identifying strings, plus a settable Visible flag and zoom and update commands.
 */
namespace TestCoreDrawer.AutoCAD.Interfaces
{
    public interface IAcadApplicationClassI
    {
        Interop.AcadDocumentClass ActiveDocument { get; }
        Interop.AcadDocumentsClass Documents { get; }
        string Caption { get; }
        int LocaleId { get; }
        string Name { get; }
        string Path { get; }
        string Version { get; } 
        bool Visible { get; set; }
        void Quit();
        void Update();
        void ZoomAll();
        void ZoomExtents();
        void ZoomPrevious();
    }
}
