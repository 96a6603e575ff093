/*
 * Declares Structural_wall as a serializable type with no fields or behaviour.
 */
using Newtonsoft.Json;
using UnityEngine;
namespace Main_clases
{
	[System.Serializable]
	public class Structural_wall
	{
		public Structural_wall()
		{

		}
	}
}
