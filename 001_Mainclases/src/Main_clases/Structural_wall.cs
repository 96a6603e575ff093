using Newtonsoft.Json;
using UnityEngine;
using static Main_clases.Structural_Elements;
namespace Main_clases
{
	/// <summary>
	/// Holds no members, so it serializes to an empty object.
	/// </summary>
	[System.Serializable]
	public class Structural_wall
	{
		public Structural_wall()
		{

		}
	}
}
