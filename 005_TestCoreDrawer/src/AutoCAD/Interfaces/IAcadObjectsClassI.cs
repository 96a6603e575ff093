/*
 * Declares a generic named collection that is looked up by index or by name.
 */
using System.Collections;

namespace TestCoreDrawer.AutoCAD.Interfaces
{
    internal interface IAcadObjectsClassI<MM>
    {
        int Count { get; }
        string Name { get; set; }
        MM Add(string Name);
        bool ExistElement(string ElementName);
        /// <summary>
        /// Because this is the non-generic IEnumerator, foreach yields object, and a typed loop
        /// variable casts each item.
        /// </summary>
        IEnumerator GetEnumerator();
        int IndexOf(MM element);
        int IndexOf(string element);
        MM Item(int index);
        MM Item(string name);
        MM[] Items();
    }
}
