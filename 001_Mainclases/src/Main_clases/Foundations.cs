/*
 * Keeps a serializable list of rectangular foundations. Adding returns the new item's position,
 * which is the count before the append. Removing by position shifts every later item down one
 * place.
 */
using System;
using System.Collections.Generic;
namespace Main_clases
{
    [Serializable]
    public class Foundations
    {
        public List<Foundation_Rectangular> Foundation_rectangulars = new List<Foundation_Rectangular>();

        public int Add_Foundation_Rectangular(Foundation_Rectangular foundation)
        {
            int index = Foundation_rectangulars.Count;
            Foundation_rectangulars.Add(foundation);
            return index;
        }
        public void Delete_Foundation_Rectangular(int ind)
        {
            Foundation_rectangulars.RemoveAt(ind);
        }

    }
}
