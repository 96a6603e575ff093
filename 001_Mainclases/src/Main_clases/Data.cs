/*
 * Holds a whole model as one serializable container: lists of points, frames, areas, stories,
 * columns and walls, plus grid, section and rebar objects. Each field starts as a new empty
 * instance, so a fresh Data has no null members.
 */
using System.Collections.Generic;

namespace Main_clases
{
	[System.Serializable]
	public class Data
	{
		public List<Points> points = new List<Points>();
		public List<Frame> Frames = new List<Frame>();
		public Grid_System_Cartesian grid_System = new Grid_System_Cartesian();
		public List<Area_obj_Data> Areas_data = new List<Area_obj_Data>();
		public SectionDesigner sectionDesigner = new SectionDesigner();
		public Frame_Sections frame_Sections = new Frame_Sections();
		public Area_Sections area_Sections = new Area_Sections();
		public Rebars_Pieces rebars_Pieces = new Rebars_Pieces();
		public List<Story> Storys = new List<Story>();
		public List<Structural_Column> Structural_Columns = new List<Structural_Column>();
		public List<Structural_wall> Structural_Walls = new List<Structural_wall>();
		public Data()
		{

		}

	}
}
