using System.Linq;
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Interfaces;
using TestCoreDrawer.AutoCAD.Interop;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD
{
    public class AcadObjectClass : AbstractAcadObject, IAcadObjectClassI
    {
        /// <summary>
        /// Lets derived classes set acadLinkBase themselves; until they do, every member of this
        /// class reads an unset link.
        /// </summary>
        protected AcadObjectClass()
        {

        }

        /// <summary>
        /// Stores the automation object as is; every member below forwards to it through late
        /// binding, so a member the object lacks fails only when that member is called.
        /// </summary>
        public AcadObjectClass(object acadLinkedVar)
        {

            this.acadLinkBase = acadLinkedVar;

        }

        /// <summary>
        /// Returns the Handle of a AutoCAD AcadObject
        /// </summary>
        public virtual string Handle { get { return acadLinkBase.Handle; } }

        /// <summary>
        /// Indicates whether the AutoCAD object has an extension dictionary
        /// </summary>
        public virtual bool HasExtensionDictionary { get { return acadLinkBase.HasExtensionDictionary; } }

        /// <summary>
        /// Returns the identifier of the AutoCAD object
        /// </summary>
        public virtual int ObjectID { get { return acadLinkBase.ObjectID; } }

        /// <summary>
        /// Returns the classname of the AutoCAD object
        /// </summary>
        public virtual string ObjectName { get { return acadLinkBase.ObjectName; } }

        /// <summary>
        /// Returns the owner identifier of the AutoCAD object
        /// </summary>
        public virtual int OwnerID { get { return acadLinkBase.OwnerID; } }

        /// <summary>
        /// Returns the AcadDatabase object
        /// </summary>
        public virtual AcadDatabaseClass Database { get { return new AcadDatabaseClass(acadLinkBase.Database); } }

        /// <summary>
        /// Returns the AcadDocument object
        /// </summary>
        public virtual AcadDocumentClass Document { get { return new AcadDocumentClass(acadLinkBase.Document); } }

        /// <summary>
        /// Marks the AutoCAD object for removal from the database
        /// </summary>
        public virtual void Delete()
        {

            // Delete and Erase both forward directly; which one a caller picks decides what the
            // CAD application does with the object.
            acadLinkBase.Delete();

        }

        /// <summary>
        /// Removes the AutoCAD object from the database
        /// </summary>
        public virtual void Erase()
        {

            acadLinkBase.Erase();

        }

        /// <summary>
        /// Returns an AcadDictionary containing the extension data for the object
        /// </summary>
        public virtual AcadDictionaryClass GetExtensionDictionary()
        {

            // A new wrapper is built on each call, so two calls give two distinct wrapper
            // instances around whatever the automation call returns.
            return new AcadDictionaryClass(acadLinkBase.GetExtensionDictionary());

        }

        /// <summary>
        /// Retrieves the postprocess extended data for the specified registered ARX application
        /// </summary>
        public virtual void GetXData(string AppName, out object XDataType, out object XDataValue)
        {

            // Both out values come straight from the automation call; the wrapper adds no checks
            // of its own on the application name or on the result.
            acadLinkBase.GetXData(AppName, out XDataType, out XDataValue);

        }

        /// <summary>
        /// Sets the postprocess extended data for the specified registered ARX application
        /// </summary>
        public virtual void SetXData(object XDataType, object XDataValue)
        {

            acadLinkBase.SetXData(XDataType, XDataValue);

        }

    } // end of class AcadObjectClass

} // end of namespace
