using TestCoreDrawer.AutoCAD.AbstractClasses;
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Tables
{
	/// <summary>
	/// структура свойств слоя
	/// </summary>
	public struct InfoLayer
    {
        /// <summary>
        /// Colour of the layer.
        /// </summary>
        public AcColor color { get; set; }
		/// <summary>
		/// тип линии
		/// </summary>
		public string Linetype { get; set; }
		/// <summary>
		/// вес линии
		/// </summary>
		public ACAD_LWEIGHT Lineweight { get; set; }

		/// <summary>
		/// имя слоя
		/// </summary>
		public string Name { get; set; }
		/// <summary>
		/// Whether the layer is plotted.
		/// </summary>
		public bool Plottable { get; set; }
		/// <summary>
		/// описание
		/// </summary>
		public string Description { get; set; }
		/// <summary>
		/// заморожен ли слой
		/// </summary>
		public bool Freeze { get; set; }
		/// <summary>
		/// включить\выключить слой
		/// </summary>
		public bool LayerOn { get; set; }
		/// <summary>
		/// заблокирован ли слой
		/// </summary>
		public bool Lock { get; set; }
		/// <summary>
		/// материал
		/// </summary>
		public string Material { get; set; }
		/// <summary>
		/// стили плота
		/// </summary>
		public string PlotStyleName { get; set; }
	}
	/// <summary>
	/// класс для работы с слоями
	/// </summary>
	public class AcadLayersClass : AbstractAcadObjectsClass<AcadLayerClass>
	{
		/// <summary>
		/// конструктор класса
		/// </summary>
		public AcadLayersClass(dynamic acadRef)
		{
			acadLinkBase = acadRef;
			ListedClasses = new System.Collections.Generic.Dictionary<string, AcadLayerClass>();
			// The wrapper lists only the layers present when it was built; layers created later
			// through Add or Add2 are not added to ListedClasses.
			for (int i = 0; i < acadRef.Count; i++)
			{
				// Each layer is keyed by its Name, so two layers reporting the same name would
				// make Dictionary.Add throw and abort construction.
				ListedClasses.Add(acadRef[i].Name, new AcadLayerClass(acadRef[i]));
			}

		}
		/// <summary>
		/// создать слой с заданными параметрами
		/// </summary>
		public virtual AcadLayerClass Add2(string name, AcColor color, string linetype, TestCoreDrawer.AutoCAD.Enums.ACAD_LWEIGHT lineweight)
		{
			// Colour, line type and weight are assigned to the wrapper after the layer is created.
			var alc = new AcadLayerClass(Add1(name))
			{
				color = color,
				Linetype = linetype,
				Lineweight = lineweight,
			};
			return alc;
		}
		/// <summary>
		/// создать слой во всеми параметрами
		/// </summary>
		public virtual AcadLayerClass Add(InfoLayer info)
		{
			// The layer is created from info.Name before the remaining properties are applied, so
			// CustomizeProperties acts on an existing layer.
			var alc = new AcadLayerClass(Add1(info.Name));
			alc.CustomizeProperties(info);
			return alc;
		}
	}
}
