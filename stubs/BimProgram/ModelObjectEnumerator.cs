// Stand-in for the BIM program (Tekla.Structures.Model and .Model.UI): the objects selected in the model.
using System.Collections.Generic;
using System.Linq;

namespace Tekla.Structures.Model
{
    public class ModelObjectEnumerator
    {
        readonly List<ModelObject> objects;
        int index = -1;

        internal ModelObjectEnumerator(IEnumerable<ModelObject> objects) { this.objects = objects.ToList(); }

        public int GetSize() => objects.Count;

        public bool MoveNext()
        {
            if (index < objects.Count) index++;
            return index < objects.Count;
        }

        /// <summary>Nothing before the first MoveNext and after the last object.</summary>
        public ModelObject Current => index >= 0 ? objects.ElementAtOrDefault(index) : null;
    }
}

namespace Tekla.Structures.Model.UI
{
    public class ModelObjectSelector
    {
        /// <summary>The model's current selection, in order.</summary>
        public ModelObjectEnumerator GetSelectedObjects() =>
            new ModelObjectEnumerator(BimStore.Current?.Selected() ?? Enumerable.Empty<ModelObject>());
    }
}
