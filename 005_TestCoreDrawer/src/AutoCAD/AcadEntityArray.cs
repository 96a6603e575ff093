/*
 * Groups AutoCAD drawing entities so they can be scaled or deleted together, keeping them in a
 * runtime-typed array of COM objects. Both constructors ask the host application for its interop
 * assembly path and load that assembly. They build an array whose element type is that assembly's
 * AcadEntity interface, then fill each slot by resolving a handle through the active document's
 * HandleToObject. ScaleEntities and Delete loop over that array with late-bound dynamic calls.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD
{
    // https://help.autodesk.com/view/OARX/2018/ENU/?guid=GUID-AD9E05F8-F9A3-47E6-946D-D8B72826B69D
    public class AcadEntityArray
    {
        /// <summary>
        /// Element type is the AcadEntity interface resolved at runtime, not object, and only the
        /// constructors assign it.
        /// </summary>
        public System.Array Entities { get; private set; }

        /// <summary>
        /// True when the array was built from an empty list.
        /// </summary>
        public bool IsEmpty { get { return (this.Entities.Length < 1); } }

        public AcadEntityArray(List<AcadEntityClass> elements) 
        {
            dynamic adoc = (new AcadLinkClass()).Application.ActiveDocument;
            AcadLinkClass link = new AcadLinkClass();
            AcadApplicationClass host = link.GetLink();
            string path = host.GetAssemblyFullName();
            Assembly assembly = Assembly.LoadFrom(path);
            Type apiEntityType = assembly.GetType("Autodesk.AutoCAD.Interop.Common.AcadEntity");
            // The length follows the input list, so slot i holds the entity for elements[i]; an
            // empty list gives an empty array and the loop does not run.
            this.Entities = Array.CreateInstance(apiEntityType, elements.Count);
            for (int i = 0; i < this.Entities.Length; i++)
            {
                // Late-bound lookup in the currently active document, so each handle must belong
                // to that drawing.
                dynamic instance = adoc.HandleToObject(elements[i].Handle);
                this.Entities.SetValue(instance, i);
            }
        }

        public AcadEntityArray(List<string> entityHandles) 
        {
            dynamic adoc = (new AcadLinkClass()).Application.ActiveDocument;
            AcadLinkClass link = new AcadLinkClass();
            AcadApplicationClass host = link.GetLink();
            string path = host.GetAssemblyFullName();
            Assembly assembly = Assembly.LoadFrom(path);
            Type apiEntityType = assembly.GetType("Autodesk.AutoCAD.Interop.Common.AcadEntity");
            // Same construction as the other constructor, but it starts from raw handle strings
            // instead of entity wrappers.
            this.Entities = Array.CreateInstance(apiEntityType, entityHandles.Count);
            for (int i = 0; i < this.Entities.Length; i++)
            {
                dynamic instance = adoc.HandleToObject(entityHandles[i]);
                this.Entities.SetValue(instance, i);
            }
        }

        public void ScaleEntities(PointF basePoint, double scaleFactor) 
        {
            // Converted once and reused as the same base point for every entity.
            double[] BasePoint = DrawingUtilities.PointToAcadPt(basePoint);
            for (int i = 0;i < this.Entities.Length; i++)
            {
                dynamic entity = Entities.GetValue(i);
                entity.ScaleEntity(BasePoint, scaleFactor);
                // Stores the same COM reference back in its slot.
                this.Entities.SetValue(entity, i);
            }
        }

        public void Delete()
        {
            dynamic adoc = (new AcadLinkClass()).Application.ActiveDocument;
            AcadLinkClass link = new AcadLinkClass();
            AcadApplicationClass host = link.GetLink();
            for (int i = 0; i < this.Entities.Length; i++)
            {
                dynamic instance = this.Entities.GetValue(i);
                // Removes each entity from the drawing, but Entities keeps the references and is
                // not cleared.
                instance.Delete();
            }
        }
    }
}
