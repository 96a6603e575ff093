/*
 * Wraps a linked AutoCAD paper space object as an AcadBlockClass; its only constructor just stores
 * the given object in the inherited acadLinkBase field and adds no checks or members of its own.
 */
using System;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD.Enums;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Classes
{
    /// <summary>
    /// A paper space block.
    /// </summary>
    public class AcadPaperSpaceClass : AcadBlockClass
    {
        /// <summary>An AutoCAD.Interop.AcadPaperSpace</summary>
        /// <param name="acadLinkedVar"></param>
        public AcadPaperSpaceClass(Object acadLinkedVar)
        {
            this.acadLinkBase = acadLinkedVar;
        }
    }
}
