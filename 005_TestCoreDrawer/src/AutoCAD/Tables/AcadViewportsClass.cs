/*
 * Defines collection wrappers for viewports and views. Each one stores the given late-bound object
 * in acadLinkBase and takes all its collection behaviour from AbstractAcadObjectsClass, typed on
 * its item wrapper.
 */
using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Interfaces;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.AutoCAD.Tables
{
	public class AcadViewportsClass : AbstractAcadObjectsClass<AcadViewportClass>
	{
		#region CONSTRUCTOR(S)
		public AcadViewportsClass(object acadLinkedVar)
		{
			this.acadLinkBase = (object) acadLinkedVar;
		}
		#endregion
	}

	public class AcadViewsClass : AbstractAcadObjectsClass<AcadViewClass>
	{
		#region CONSTRUCTOR(S)
		public AcadViewsClass(object acadLinkedVar)
		{
			this.acadLinkBase = (object) acadLinkedVar;
		}
		#endregion
	}
}
