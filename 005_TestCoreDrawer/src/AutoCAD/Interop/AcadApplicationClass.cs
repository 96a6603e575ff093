/*
 * Wraps a late-bound application object kept in acadLinkBase and forwards each property read, the
 * Visible setter and the Quit, Update and zoom calls to it through dynamic dispatch, so member
 * lookup happens only at runtime. ActiveDocument and Documents put the returned child objects into
 * new wrapper instances. GetAssemblyFullName returns a DLL file path, taken either from the GAC
 * folder or from the linked object's own type.
 */
using System;
using System.IO;
using System.Reflection;

using TestCoreDrawer.AutoCAD.Interfaces;
using TestCoreDrawer.AutoCAD.AbstractClasses;

namespace TestCoreDrawer.AutoCAD.Interop
{
	public class AcadApplicationClass : AbstractAcadObject, IAcadApplicationClassI
	{
		#region CONSTRUCT(S)
		/// <summary>
		/// The object is stored as given, and every member below is resolved against it at runtime,
		/// so a null or unsuitable object only fails when a member is first used.
		/// </summary>
		public AcadApplicationClass(object acadLinkedVar)
		{
			this.acadLinkBase = (object) acadLinkedVar;
		}
		#endregion

		#region INTERFACES (and what they use)
		#region IAcadApplicationClassI
		public AcadDocumentClass ActiveDocument
		{
			get
			{
				// Each read builds a new AcadDocumentClass around the document that is active at
				// the time of the call.
				return new AcadDocumentClass(((dynamic) this.acadLinkBase).ActiveDocument);
			}
		}

		public string Caption
		{
			get
			{
				return ((dynamic) this.acadLinkBase).Caption;
			}
		}

		public AcadDocumentsClass Documents
		{
			get
			{
				return new AcadDocumentsClass(((dynamic) this.acadLinkBase).Documents);
			}
		}

		public int LocaleId
		{
			get
			{
				return ((dynamic) this.acadLinkBase).LocaleId;
			}
		}

		public string Name
		{
			get
			{
				return ((dynamic) this.acadLinkBase).Name;
			}
		}

		public string Path
		{
			get
			{
				return ((dynamic) this.acadLinkBase).Path;
			}
		}

		public string Version
		{
			get
			{
				return ((dynamic) this.acadLinkBase).Version;
			}
		}

		public bool Visible
		{
			get
			{
				return ((dynamic) this.acadLinkBase).Visible;
			}
			set
			{
				((dynamic) this.acadLinkBase).Visible = value;
			}
		}

		public void Quit()
		{
			((dynamic) this.acadLinkBase).Quit();
		}

		public void Update()
		{
			((dynamic) this.acadLinkBase).Update();
		}

		public void ZoomAll()
		{
			((dynamic) this.acadLinkBase).ZoomAll();
		}

		public void ZoomExtents()
		{
			((dynamic) this.acadLinkBase).ZoomExtents();
		}

		public void ZoomPrevious()
		{
			((dynamic) this.acadLinkBase).ZoomPrevious();
		}

		/// <summary>
		/// Gets the Dll Assembly full name.
		/// </summary>
		/// <returns>A string containing the Assembly full name.</returns>
		public string GetAssemblyFullName()
		{
			// The Windows directory is the root under which the GAC_MSIL folder is looked up
			// below.
			string str = Environment.GetFolderPath(Environment.SpecialFolder.Windows);
			string assemblyFolder = string.Empty;
			string fullName = string.Empty;

			// This folder is the path for the AutoCAD Common install
			assemblyFolder = System.IO.Path.Combine(str, @"assembly\GAC_MSIL\Autodesk.AutoCAD.Interop.Common");
			// If that folder is absent, the result is the location of the assembly that defines
			// the runtime type of the linked object.
			if (!Directory.Exists(assemblyFolder)) return ((object)acadLinkBase).GetType().Assembly.Location;
			// Get all the files in the assembly folder
			string[] files = Directory.GetFiles(assemblyFolder, "*.dll", SearchOption.AllDirectories);
			// The result is the last path in the array GetFiles returned. For example, with three
			// DLLs found in that folder's subfolders, the third entry is returned.
			fullName = files[files.Length - 1];
			return fullName;
		}
		#endregion
		#endregion
	}
}
