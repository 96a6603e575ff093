/*
 * Holds the data for one drawing item: an insertion point, block and file names, type and class
 * names, a handle, and two open dictionaries for dynamic properties and attributes. Because it is
 * a struct, copying it copies the plain fields. acadPoint turns the insertion point into a double
 * array through DrawingUtilities.PointToAcadPt.
 */
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Interop;

namespace TestCoreDrawer.AutoCAD.Structures
{
	public struct InfoTemplate
	{
		#region PROPERTIES :: INSTANCE 
		/// <summary>
		/// Never hides the backing fields in the debugger, so only the t-prefixed properties are
		/// shown.
		/// </summary>
		[DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private PointF insPoint;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string blockName;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string fileName;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string acDbType;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string className;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string handle;

        public PointF tInsPoint
		{
			get
			{
				return this.insPoint;
			}
			set
			{
				this.insPoint = value;
			}
		}

		public string tBlockName
		{
			get
			{
				return this.blockName;
			}
			set
			{
				this.blockName = value;
			}
		}

		public string tFileName
		{
			get
			{
				return this.fileName;
			}
			set
			{
				this.fileName = value;
			}
		}

		public string tAcDbType
		{
			get
			{
				return this.acDbType;
			}
			set
			{
				this.acDbType = value;
			}
		}

		public string tClassName
		{
			get
			{
				return this.className;
			}
			set
			{
				this.className = value;
			}
		}

		/// <summary>
		/// Gets/Sets Handle
		/// </summary>
		public string tHANDLE
		{
			get
			{
				return this.handle;
			}
			set
			{
				this.handle = value;
			}
		}

		/// <summary>
		/// These public dictionaries are null in a default instance until a caller assigns them.
		/// Copies of the struct refer to the same dictionary objects.
		/// </summary>
		public Dictionary<string, object> tDynProperties;

		public Dictionary<string, object> tAttributes;
		#endregion

		#region METHODS :: INSTANCE
		/// <summary>
		/// Returns points as acad points
		/// </summary>
		/// <returns>acad point</returns>
		public double[] acadPoint()
		{
			// The conversion reads tInsPoint at call time, so it reflects the most recently
			// assigned insertion point.
			return TestCoreDrawer.AutoCAD.Interop.DrawingUtilities.PointToAcadPt(this.tInsPoint);
		}
		#endregion
	}
}
