/*
 * Declares the document contract: settable Active* properties for the current style, layer,
 * layout, UCS and viewport, access to the database, and operations for commands, system variables,
 * handles, import and creating a document.
 */
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Interfaces
{
    public interface IAcadDocumentClassI
    {
        Tables.AcadDimStyleClass ActiveDimStyle { get; set; }
        Tables.AcadLayerClass ActiveLayer { get; set; }
        Tables.AcadLayoutClass ActiveLayout { get; set; }
        Tables.AcadLineTypeClass ActiveLinetype { get; set; }
        AcadSelectionSetClass ActiveSelectionSet { get; set; }
        Tables.AcadTextStyleClass ActiveTextStyle { get; set; }
        Tables.AcadUCSClass ActiveUCS { get; set; }
        Tables.AcadViewportClass ActiveViewport { get; set; }
        AcadDatabaseClass Database { get; }
        bool Active { get; }
        bool MSpace { get; set; }
        string Name { get; }
        string Path { get; }
        void Activate();
        void AuditInfo(bool FixErr);
        void PurgeAll();
        void SendCommand(string Command);
        void SetVariable(string Name, object Value);
        /// <summary>
        /// GetVariable returns object, so callers must cast the result to the type they expect.
        /// </summary>
        object GetVariable(string Name);
        /// <summary>
        /// HandleToObject also returns object and needs a cast before its members can be used.
        /// </summary>
        object HandleToObject(string Handle);
        AcadDocumentClass Import(string FileName, object InsertionPoint, double ScaleFactor);
        AcadDocumentClass New(string TemplateName);
    }
}
