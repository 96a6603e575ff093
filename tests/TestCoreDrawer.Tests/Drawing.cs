using System;
using System.IO;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Interop;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace TestCoreDrawer.Tests
{
    /// <summary>Opens a starting drawing of data/ on the CAD program the library links to.</summary>
    internal static class Drawing
    {
        public static AcadDocumentClass Open(string file)
        {
            Environment.CurrentDirectory = Path.GetDirectoryName(typeof(Drawing).Assembly.Location);
            return new AcadLinkClass().GetLink().Documents.Add(Path.Combine(Environment.CurrentDirectory, "data", file));
        }

        /// <summary>The program's own object behind a handle, to check what the library drew.</summary>
        public static T Get<T>(string handle) => (T)new AcadLinkClass().GetLink().ActiveDocument.HandleToObject(handle);

        public static CadProgram.Document Doc => (CadProgram.Document)new CadProgram.CadApplication().ActiveDocument;
    }
}
