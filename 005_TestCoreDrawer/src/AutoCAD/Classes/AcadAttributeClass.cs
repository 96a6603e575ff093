/*
 * Wraps an attribute reference held in acadLinkBase and forwards reads and writes of rotation,
 * scale, tag, text and insertion point to that object through late binding, so a missing member
 * fails only at run time. InsertionPoint converts in both directions between PointF and the linked
 * object's point form through DrawingUtilities. AcadAttributeClass has no members.
 */
using Microsoft.CSharp.RuntimeBinder;
using System.Drawing;
using System.Runtime.CompilerServices;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Classes {
    public class AcadAttributeClass {
        public AcadAttributeClass() { }
    }//	Class AcadAttributeClass



    public class AcadAttributeReferenceClass : AcadEntityClass {
        public AcadAttributeReferenceClass() : base() { }

        public AcadAttributeReferenceClass(string handle) : base(handle) { }

        /// <summary>
        /// Stores an already obtained object as the link, rather than passing a handle to the base
        /// constructor.
        /// </summary>
        public AcadAttributeReferenceClass(object acadRef) { acadLinkBase = acadRef; }


        /// <summary>
        /// Unlike the other properties, Normal is kept on this wrapper and is never read from or
        /// written to the linked object.
        /// </summary>
        public virtual object Normal {get; set;}

        public virtual double Rotation {
            get => (dynamic)(acadLinkBase).Rotation;
            set => acadLinkBase.Rotation = value;
        }

        public virtual double ScaleFactor {
            get => (dynamic)(acadLinkBase).ScaleFactor;
            set => acadLinkBase.ScaleFactor = value;
        }//	ScaleFactor

        public string TagString {
            get => (dynamic)(acadLinkBase).TagString;
            set => acadLinkBase.TagString = value;
        }//	TagString

        public string TextString {
            get => (dynamic)(acadLinkBase).TextString;
            set => acadLinkBase.TextString = value;
        }//	TextString

        public PointF InsertionPoint {
            get => DrawingUtilities.AcadPtToPoint(acadLinkBase.InsertionPoint);
            set => acadLinkBase.InsertionPoint = DrawingUtilities.PointToAcadPt(value);
        }//	InsertionPoint
    }//	Class AcadAttributeReferenceClass
}
