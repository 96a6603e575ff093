/*
 * Exposes a collection held in acadLinkBase as typed MM wrappers, passing count, name, handle and
 * document straight through. Add and the index lookup wrap each raw element by calling MM's
 * constructor that takes the raw object, while Add1 and Item1 return the raw object. Name-based
 * lookups first call UpdateDictionary, which rebuilds ListedClasses from the live collection.
 * Items reads that cache without refreshing it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TestCoreDrawer.AutoCAD.Interfaces;

namespace TestCoreDrawer.AutoCAD.AbstractClasses
{
    public abstract class AbstractAcadObjectsClass<MM> : AbstractAcadObject, IAcadObjectsClassI<MM>
    {
        /// <summary>
        /// Name-to-wrapper cache: null until UpdateDictionary first runs, then replaced wholesale
        /// on each rebuild.
        /// </summary>
        protected Dictionary<string, MM> ListedClasses;

        public virtual int Count
        {
            get
            {
                return acadLinkBase.Count;
            }
        }

        public string ObjectName
        {
            get
            {
                return  acadLinkBase.ObjectName;
            }
        }

        public Interop.AcadDocumentClass Document { get { return acadLinkBase.Document; } }

        public string Handle { get { return acadLinkBase.Handle; } }

        public string Name
        {
            get
            {
                return acadLinkBase.Name;
            }

            set
            {
                acadLinkBase.Name = value;
            }
        }

        public virtual MM Add(string Name)
        {
            return Wrap(acadLinkBase.Add(Name));
        }

        public virtual dynamic Add1(string Name)
        {
            return acadLinkBase.Add(Name);
        }

        public bool ExistElement(string ElementName)
        {
            UpdateDictionary();

            return ListedClasses.ContainsKey(ElementName);
        }

        public virtual System.Collections.IEnumerator GetEnumerator()
        {
            return acadLinkBase.GetEnumerator();
        }

        /// <summary>
        /// Builds a new wrapper for every index and searches with List.IndexOf, so a match depends
        /// on MM's Equals; returns -1 when none matches.
        /// </summary>
        public int IndexOf(MM element)
        {
            List<MM> ml = new List<MM>();

            for (int i = 0; i < Count; i++)
            {
                ml.Add(Item(i));
            }

            return ml.IndexOf(element);
        }

        public int IndexOf(string element)
        {
            int index = -1;

            UpdateDictionary();

            if (ExistElement(element))
            {
                index = IndexOf(ListedClasses[element]);
            }

            return index;
        }

        public virtual MM Item(int index)
        {
            return Wrap(acadLinkBase.Item(index));
        }

        /// <summary>
        /// MM needs a public constructor accepting the raw element, or CreateInstance throws.
        /// </summary>
        private MM Wrap(object raw) => (MM)Activator.CreateInstance(typeof(MM), raw);

        public virtual dynamic Item1(int index)
        {
            return acadLinkBase.Item(index);
        }

        /// <summary>
        /// Throws KeyNotFoundException when no element has that name.
        /// </summary>
        public virtual MM Item(string name)
        {
            UpdateDictionary();

            return ListedClasses[name];

        }

        /// <summary>
        /// Returns the values as last cached, or an empty array if no name lookup has run yet.
        /// </summary>
        public virtual MM[] Items()
        {
            List<MM> mm = new List<MM>();

            try
            {
                foreach (var item in (ListedClasses ?? new Dictionary<string, MM>()).Values)
                {
                    mm.Add(item);
                }
            }
            catch (Exception)
            {

                throw;
            }



            return mm.ToArray();
        }

        private string GetName(MM element)
        {
            return ((dynamic)element).Name;
        }

        /// <summary>
        /// Dictionary.Add throws ArgumentException if two elements share a name; Item(i) runs
        /// twice, so key and value come from separate wrappers.
        /// </summary>
        protected void UpdateDictionary()
        {
            ListedClasses = new Dictionary<string, MM>();

            for (int i = 0; i < Count; i++)
            {
                ListedClasses.Add(GetName(Item(i)), Item(i));
            }
        }
    }
}
