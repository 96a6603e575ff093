/*
 * Declares the members shared by drawing objects: handle and IDs, owning database and document,
 * extended data, extension dictionary and deletion.
 */
namespace TestCoreDrawer.AutoCAD.Interfaces
{
    public interface IAcadObjectClassI
    {
        Classes.AcadDatabaseClass Database { get; }
        Interop.AcadDocumentClass Document { get; }
        string Handle { get; }
        bool HasExtensionDictionary { get; }
        int ObjectID { get; }
        string ObjectName { get; }
        int OwnerID { get; }
        void Delete();
        void Erase();
        /// <summary>
        /// The XData type and value come back through out parameters, not a return value.
        /// </summary>
        void GetXData(string AppName, out object XDataType, out object XDataValue);
        void SetXData(object XDataType, object XDataValue);
        Tables.AcadDictionaryClass GetExtensionDictionary();
    }
}
