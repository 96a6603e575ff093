/*
 * Wraps a live AutoCAD document held in acadLinkBase and exposes it through typed wrapper classes.
 * Each property getter wraps whatever the live object returns in a new wrapper instance, so
 * repeated reads give distinct wrapper objects around the same underlying item. Methods forward
 * their arguments unchanged, and Import and New wrap their results as documents. Every member
 * reads acadLinkBase, so it must be set before use, either by the object constructor or elsewhere.
 */
using System;
using System.Security.Cryptography;
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Interfaces;
using TestCoreDrawer.AutoCAD.Tables;

namespace TestCoreDrawer.AutoCAD.Interop
{
    public class AcadDocumentClass : AbstractAcadDTables, IAcadDocumentClassI
    {
        /// <summary>
        /// Leaves acadLinkBase unassigned here, so members work only once it is set.
        /// </summary>
        public AcadDocumentClass() { }

        /// <summary>
        /// Stores the live document object that every member forwards to.
        /// </summary>
        public AcadDocumentClass(object acadLinkedVar) { this.acadLinkBase = acadLinkedVar; }

        public virtual bool Active   { get => acadLinkBase.Active; }

        /// <summary>
        /// Setters resolve the value back to the live object through the matching collection
        /// (IndexOf, then Item), so the assigned wrapper must belong to this drawing's collection;
        /// the same pattern is used by every Active* setter below but ActiveLayer, which finds the
        /// layer by name.
        /// </summary>
        public virtual AcadDimStyleClass ActiveDimStyle   { get => new AcadDimStyleClass(acadLinkBase.ActiveDimStyle); set => acadLinkBase.ActiveDimStyle = DimStyles.Item(DimStyles.IndexOf(value)); }

        /// <summary>
        /// Only Name is read from the wrapper, so any layer wrapper whose name matches an entry in
        /// the live Layers collection is accepted; a null value throws when Name is read.
        /// </summary>
        public virtual AcadLayerClass ActiveLayer   { get => new AcadLayerClass(acadLinkBase.ActiveLayer); set => acadLinkBase.ActiveLayer = acadLinkBase.Layers.Item(value.Name); }

        public virtual AcadLayoutClass ActiveLayout   { get => new AcadLayoutClass(acadLinkBase.ActiveLayout); set => acadLinkBase.ActiveLayout = Layouts.Item(Layouts.IndexOf(value)); }

        public virtual AcadLineTypeClass ActiveLinetype   { get => new AcadLineTypeClass(acadLinkBase.ActiveLinetype); set => acadLinkBase.ActiveLinetype = Linetypes.Item(Linetypes.IndexOf(value)); }

        /// <summary>
        /// Reads SelectionSets twice, and each read builds a new collection wrapper around the live
        /// collection.
        /// </summary>
        public virtual AcadSelectionSetClass ActiveSelectionSet   { get => new AcadSelectionSetClass(acadLinkBase.ActiveSelectionSet); set => acadLinkBase.ActiveSelectionSet = SelectionSets.Item(SelectionSets.IndexOf(value)); }

        public virtual AcadTextStyleClass ActiveTextStyle   { get => new AcadTextStyleClass(acadLinkBase.ActiveTextStyle); set => acadLinkBase.ActiveTextStyle = TextStyles.Item(TextStyles.IndexOf(value)); }

        public virtual AcadUCSClass ActiveUCS   { get => new AcadUCSClass(acadLinkBase.ActiveUCS); set => acadLinkBase.ActiveUCS = UserCoordinateSystems.Item(UserCoordinateSystems.IndexOf(value)); }

        public virtual AcadViewportClass ActiveViewport   { get => new AcadViewportClass(acadLinkBase.ActiveViewport); set => acadLinkBase.ActiveViewport = Viewports.Item(Viewports.IndexOf(value)); }

        public virtual AcadDatabaseClass Database   { get => new AcadDatabaseClass(acadLinkBase.Database); }

        public virtual bool MSpace   { get => acadLinkBase.MSpace; set => acadLinkBase.MSpace = value; }

        public virtual string Name   { get => acadLinkBase.Name; }

        public virtual string Path   { get => acadLinkBase.Path; }

        /// <summary>
        /// Returns a new collection wrapper on every access; the ActiveSelectionSet setter relies
        /// on it for IndexOf and Item.
        /// </summary>
        public virtual AcadSelectionsSetClass SelectionSets   { get => new AcadSelectionsSetClass(acadLinkBase.SelectionSets); }

        public virtual void Activate() { acadLinkBase.Activate(); }

        public virtual void AuditInfo(bool FixErr) { acadLinkBase.AuditInfo(FixErr); }

        /// <summary>
        /// The value comes back untyped, so callers must cast it to the variable's actual type.
        /// </summary>
        public virtual object GetVariable(string Name) => acadLinkBase.GetVariable(Name);

        public virtual object HandleToObject(string Handle) => acadLinkBase.HandleToObject(Handle);

        /// <summary>
        /// Whatever the live Import call returns is wrapped as a document.
        /// </summary>
        public virtual AcadDocumentClass Import(string FileName, object InsertionPoint, double ScaleFactor) => new AcadDocumentClass(acadLinkBase.Import(FileName, InsertionPoint, ScaleFactor));

        public virtual AcadDocumentClass New(string TemplateName) => new AcadDocumentClass(acadLinkBase.New(TemplateName));

        public virtual void PurgeAll() { acadLinkBase.PurgeAll(); }

        public virtual void Save() { acadLinkBase.Save(); }

        public virtual void SendCommand(string Command) { acadLinkBase.SendCommand(Command); }

        public virtual void SetVariable(string Name, object Value) { acadLinkBase.SetVariable(Name, Value); }
    }
}
