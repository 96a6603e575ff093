using System;
using System.Linq;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.AbstractClasses
{
    /// <summary>
    /// Base Class for all AutoCAD related link classes
    /// </summary>
    public abstract class AbstractAcadObject
    {
        /// <summary>
        /// Reference to the main Acad Application
        /// </summary>
        public virtual AcadApplicationClass Application
        {
            // Each read builds a new wrapper around the late-bound Application of acadLinkBase;
            // while acadLinkBase is not set yet, a new link supplies the application.
            get
            {
                //Obtain the Application from the current acadLinkBase
                return new AcadApplicationClass(((dynamic)(this.acadLinkBase ?? new AcadLinkClass().GetLinkedBase())).Application);
            }
        }
        /// <summary>
        /// Reference to the currently linked Object with AutoCAD
        /// </summary>
        protected internal dynamic acadLinkBase;
    }
}
