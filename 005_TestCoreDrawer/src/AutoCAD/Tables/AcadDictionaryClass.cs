/*
 * Wraps a linked dictionary object and forwards each member to it, passing names and keys through
 * unchanged. Results that are objects come back inside new AcadObjectClass wrappers, and
 * AcadObjectClass arguments are unwrapped to their own link before forwarding, so wrapped objects
 * round-trip between calls.
 */
namespace TestCoreDrawer.AutoCAD.Tables
{
    using TestCoreDrawer.AutoCAD.AbstractClasses;

    public class AcadDictionaryClass : AbstractAcadObject
    {
        public AcadDictionaryClass(object acadLinkedVar)
        {
            acadLinkBase = acadLinkedVar;
        }

        public int Count { get => acadLinkBase.Count; }
        public string Name { get => acadLinkBase.Name; set => acadLinkBase.Name = value; }
        public AcadObjectClass AddObject(string Keyword, string ObjectName)
        {
            return new(acadLinkBase.AddObject(Keyword, ObjectName));
        }
        /// <summary>
        /// Hands back the linked object's own enumerator, so enumerated items arrive unwrapped,
        /// unlike results from Item or GetObject.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return acadLinkBase.GetEnumerator();
        }
        public string GetName(AcadObjectClass Object)
        {
            return acadLinkBase.GetName(Object.acadLinkBase);
        }
        public AcadObjectClass GetObject(string Name)
        {
            return new(acadLinkBase.GetObject(Name));
        }
        public AcadObjectClass Item(object Index)
        {
            return new(acadLinkBase.Item(Index));
        }
        public AcadObjectClass Remove(string Name)
        {
            return new(acadLinkBase.Remove(Name));
        }
        public void Rename(string OldName, string NewName)
        {
            acadLinkBase.Rename(OldName, NewName);
        }
        /// <summary>
        /// Forwards the replacement's underlying link; a null pObj throws before the linked object
        /// is reached.
        /// </summary>
        public void Replace(string OldName, AcadObjectClass pObj)
        {
            acadLinkBase.Replace(OldName, pObj.acadLinkBase);
        }
    }
}
