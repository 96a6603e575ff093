/*
 * Stores user-set options for column, beam and wall design, material costs and drawing layout as
 * public fields of one serializable object. The only constructor always sets the two costs and the
 * two beam splice lists. Every other field gets its listed default only when asignar is true.
 * Otherwise each keeps the C# default of 0, false or null, so readers of an object built with
 * false must expect those values.
 */
using System;
using System.Collections.Generic;

namespace Main_clases
{
	[System.Serializable]
	public class UserParameters
	{
		public double column_S0;
		public double column_S1;
		public double beam_S0;
		public double beam_S1;
		public bool Column_Ignore_desing_results;
		public bool Column_use_tie_spacing;
		public bool Beam_use_tie_spacing;
		public bool Beam_Ignore_desing_results;
		/// <summary>
		/// Cost_concrete and Cost_Rebar are the only scalar fields the constructor fills whatever
		/// its argument is.
		/// </summary>
		public double Cost_concrete;
		public double Cost_Rebar;
		public double cuantiaminimacol;
		public double cuantiamaximacol;
		public double cuantiaminimawall;
		public double cuantiamaximawall;
		public double cuantiaminimavigas;
		public double longRebar;
		public double longSolape;
		public double pesoacero;
		public double pesoconcreto;
		public double beam_plan_space;
		public double wall_plan_space;
		public double wall_detail_space;
		public int Wall_Ind_H_Rebars;
		public double Wall_H_spacing;
		public double Wall_Cover;
		public int seccionesBeam;
		public double relacionbarras;
		public double first_tie_beam;
		public double space_betweenn_story;
		public double x_position_labels;
		public double y_position_labels;
		public double text_offset;
		public double dimension_offset;
		public double grid_offset;
		public double grid_length;
		public double space_between_Columns_and_Beam;
		public double offset_story_name_;
		public double title_text_height;
		public double section_text_height;
		public double plant_text_height_;
		public double tie_hook;
		public double Space_Between_Columns;
		public double min_l0;
		public double max_tie_spacing_col;
		public double max_space_between_ties;
		public double column_left_box_offset;
		public double column_right_box_offset;
		public double column_up_box_offset;
		public double column_down_box_offset;
		public double space_between_story_and_column;
		public double Space_Between_Ties_Pices;
		public double dimension_triangle_steel;
		public double dimension_rectagle_concrete;
		public bool column_View_tie_quantity;
		public bool column_View_tie_space;
		public bool column_View_dimencion_length;
		public double hook_90;
		public double hook_45;
		public double offset_column;
		public double offset_rebar_piece;
		public double space_between_boxes;
		public double max_spacing_ties_beam;
		public double beam_text_1_height;
		public double offset_beam_name;
		public double offset_hook_text;
		public double offset_dimensions;
		public double beam_left_box_offset;
		public double beam_right_box_offset;
		public double beam_up_box_offset;
		public double beam_down_box_offset;
		public bool beam_View_tie_quantity;
		public bool beam_View_tie_space;
		public bool beam_dimencion_length;
		public double beam_cover;
		public double beam_offset_section;
		public double beam_maximun_height_without;
		public double beam_maximun_width_without_hook;
		public double beam_min_rebar_distace_from_column;
		public double beam_grid_offset_beam;
		public double beam_grid_length_beam;
		public double beam_rebar_anchor_lenght;
		public double beam_Adicional_rebar_offset;
		public double beam_text_2_height;
		public double beam_Round_Bar_Lenght;
		public double beam_Maximum_Bar_Lenght;
		public double beam_torsion_bar_column_offset;
		/// <summary>
		/// Beam_Long_Bars is allocated only inside the asignar branch, so after
		/// UserParameters(false) it is null and any loop over it would throw.
		/// </summary>
		public List<int> Beam_Long_Bars;
		public int Beam_Tie_Rebar;
		public int Beam_torsion_Rebar;
		/// <summary>
		/// Beam_Top_Splice and Beam_Bot_Splice are always allocated by the constructor, so unlike
		/// Beam_Long_Bars they are never null on a newly built object.
		/// </summary>
		public List<double> Beam_Top_Splice;
		public List<double> Beam_Bot_Splice;

		/// <summary>
		/// The argument picks how complete the object is. For example, UserParameters(false) gives
		/// Cost_concrete 5000, Beam_Bot_Splice {0.33, 0.66}, beam_cover 0, Column_use_tie_spacing
		/// false and Beam_Long_Bars null. UserParameters(true) gives beam_cover 0.04,
		/// Column_use_tie_spacing true and Beam_Long_Bars {4}.
		/// </summary>
		public UserParameters(bool asignar)
		{
			// These assignments sit before the branch, so even an object built with false carries
			// nonzero costs of 5000 and 52000.
			Cost_concrete = 5000;
			Cost_Rebar = 52000;

			// Each construction creates new list instances, so changing one object's splice list
			// does not change another object's.
			Beam_Top_Splice = new List<double> { 0.5 };
			Beam_Bot_Splice = new List<double> { 0.33, 0.66 };
			// For a bool, the constant pattern `is true` behaves the same as `== true`.
			if (asignar is true)
			{
				// Every assignment from here to the closing brace is skipped when asignar is
				// false. A field added to the class but not assigned here stays 0, false or null
				// even when asignar is true.
				column_S0 = 0.1;
				column_S1 = 0.15;
				beam_S0 = 0.1;
				beam_S1 = 0.15;
				Column_Ignore_desing_results = false;
				Column_use_tie_spacing = true;
				Beam_use_tie_spacing= true;
				Beam_Ignore_desing_results= false;
				
				cuantiaminimacol = 0.01;
				cuantiamaximacol = 0.06;
				cuantiaminimawall = 0.01;
				cuantiamaximawall = 0.06;
				// 0.3 is a double literal, so the division is done in double arithmetic and gives
				// about 0.003333 rather than an integer result.
				cuantiaminimavigas = 0.3 / 90;
				longRebar = 500000;
				longSolape = 0.5;
				pesoacero = 7.849;
				pesoconcreto = 2.4;
				beam_plan_space = 1;
				wall_plan_space = 4;
				wall_detail_space = 0.5;
				// Wall_Ind_H_Rebars, like seccionesBeam, Beam_Tie_Rebar and Beam_torsion_Rebar, is
				// an int field and holds whole numbers only.
				Wall_Ind_H_Rebars = 2;
				Wall_H_spacing = 0.3;
				Wall_Cover = 0.025;
				seccionesBeam = 3;
				relacionbarras = 1.5;
				first_tie_beam = 0.05;
				space_betweenn_story = 8;
				x_position_labels = 0.6;
				y_position_labels = 0.6;
				text_offset = 0.2;
				dimension_offset = 0.1;
				grid_offset = 1;
				grid_length = 1;
				space_between_Columns_and_Beam = 10;
				offset_story_name_ = 6;
				title_text_height = 1;
				section_text_height = 0.025;
				plant_text_height_ = 0.2;
				tie_hook = 0.0762;
				Space_Between_Columns = 5;
				min_l0 = 0.46;
				max_tie_spacing_col = 0.15;
				max_space_between_ties = 0.2;
				column_left_box_offset = 0.2;
				column_right_box_offset = 0.1;
				column_up_box_offset = 0.2;
				column_down_box_offset = 0.4;
				space_between_story_and_column = 5;
				Space_Between_Ties_Pices = 0.3;
				dimension_triangle_steel = 0.4;
				dimension_rectagle_concrete = 0.4;
				column_View_tie_quantity = true;
				column_View_tie_space = true;
				column_View_dimencion_length = true;
				hook_90 = 0.3;
				hook_45 = 0;
				offset_column = 0.3;
				offset_rebar_piece = 0.8;
				space_between_boxes = 7.5;
				max_spacing_ties_beam = 0.3;
				beam_text_1_height = 0.1;
				offset_beam_name = 0.1;
				offset_hook_text = 0.2;
				offset_dimensions = 0.1;
				beam_left_box_offset = 0.2;
				beam_right_box_offset = 0.2;
				beam_up_box_offset = 0.2;
				beam_down_box_offset = 0.4;
				beam_View_tie_quantity = true;
				beam_View_tie_space = true;
				beam_dimencion_length = true;
				beam_cover = 0.04;
				beam_offset_section = 0.4;
				beam_maximun_height_without = 0.4;
				beam_maximun_width_without_hook = 0.5;
				beam_min_rebar_distace_from_column = 0.5;
				beam_grid_offset_beam = 0.3;
				beam_grid_length_beam = 0.1;
				beam_rebar_anchor_lenght = 1;
				beam_Adicional_rebar_offset = 0.0254;
				beam_text_2_height = 0.075;
				beam_Round_Bar_Lenght = 0.1;
				beam_Maximum_Bar_Lenght = 12;
				beam_torsion_bar_column_offset = 0;
				// This is the only collection the branch allocates: a one-element list holding 4.
				Beam_Long_Bars = new List<int> { 4 };
				Beam_Tie_Rebar = 2;
				Beam_torsion_Rebar = 2;
			}
		
		
		}
	}
}
