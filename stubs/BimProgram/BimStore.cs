// Stand-in for the BIM program (Tekla.Structures.Model): the in-memory model shared by every Model object that
// names the same file through BIM_PROGRAM_MODEL. Its starting state is loaded from that file when it exists, and
// CommitChanges writes the whole model back to it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Newtonsoft.Json.Linq;

namespace Tekla.Structures.Model
{
    internal class BimStore
    {
        internal const string Variable = "BIM_PROGRAM_MODEL";

        internal static readonly JsonSerializer Serializer = JsonSerializer.Create(new JsonSerializerSettings
        {
            Converters = { new StringEnumConverter() },
            Culture = CultureInfo.InvariantCulture
        });

        static readonly Dictionary<string, BimStore> stores = new Dictionary<string, BimStore>();

        // The lists of the file, and the kind of object each one holds (parts are every other kind).
        static readonly Dictionary<string, string> lists = new Dictionary<string, string>
        {
            { "Parts", null }, { "Grids", "Grid" }, { "RadialGrids", "RadialGrid" }, { "Components", "Component" }
        };

        internal readonly string FilePath;
        internal readonly List<JObject> Materials = new List<JObject>();
        internal TransformationPlane Plane = new TransformationPlane();
        readonly List<JObject> objects = new List<JObject>();
        readonly List<int> selection = new List<int>();
        int lastId;
        DateTime stamp;

        /// <summary>The store of the file that BIM_PROGRAM_MODEL names now, or null when the variable is unset.</summary>
        internal static BimStore Current => Get(false);

        /// <summary>As Current, but a file changed since it was read or written here is read again.</summary>
        internal static BimStore Connect() => Get(true);

        static BimStore Get(bool connect)
        {
            string path = Environment.GetEnvironmentVariable(Variable);
            if (string.IsNullOrEmpty(path)) return null;
            path = Path.GetFullPath(path);
            lock (stores)
            {
                if (!stores.TryGetValue(path, out BimStore store) || connect && store.stamp != Stamp(path))
                    stores[path] = store = new BimStore(path);
                return store;
            }
        }

        static DateTime Stamp(string path) => File.Exists(path) ? File.GetLastWriteTimeUtc(path) : DateTime.MinValue;

        BimStore(string path)
        {
            FilePath = path;
            stamp = Stamp(path);
            if (!File.Exists(path) || string.IsNullOrWhiteSpace(File.ReadAllText(path))) return;
            JObject root = JObject.Parse(File.ReadAllText(path));
            foreach (string list in lists.Keys)
                foreach (JObject o in root[list] ?? new JArray()) objects.Add(o);
            foreach (JObject m in root["Materials"] ?? new JArray()) Materials.Add(m);
            lastId = objects.Select(Id).DefaultIfEmpty(0).Max();
            foreach (JObject o in objects)
            {
                // A starting state may leave out identifiers: each object gets one as on Insert.
                if (Id(o) == 0) o["Identifier"] = new JObject { ["ID"] = ++lastId };
                if (o["Identifier"]["GUID"] == null) o["Identifier"]["GUID"] = Guid.NewGuid().ToString();
            }
            foreach (JToken id in root["Selection"] ?? new JArray()) selection.Add((int)id);
        }

        static int Id(JObject o) => (int?)o["Identifier"]?["ID"] ?? 0;

        internal Identifier NewIdentifier() => new Identifier(++lastId);

        internal JObject Find(int id) => id == 0 ? null : objects.FirstOrDefault(o => Id(o) == id);

        /// <summary>Adds the snapshot of an object, or replaces the one with the same ID.</summary>
        internal void Put(JObject snapshot)
        {
            int i = objects.FindIndex(o => Id(o) == Id(snapshot));
            if (i < 0) objects.Add(snapshot); else objects[i] = snapshot;
        }

        internal IEnumerable<ModelObject> Selected() =>
            selection.Select(Find).Where(o => o != null).Select(o => (ModelObject)o.ToObject(
                typeof(BimStore).Assembly.GetType("Tekla.Structures.Model." + (string)o["Kind"]), Serializer)).ToList();

        internal void Save()
        {
            var root = new JObject();
            foreach (KeyValuePair<string, string> list in lists)
                root[list.Key] = new JArray(objects.Where(o => list.Value == null
                    ? !lists.ContainsValue((string)o["Kind"]) : (string)o["Kind"] == list.Value));
            root["Materials"] = new JArray(Materials);
            root["Selection"] = new JArray(selection);
            File.WriteAllText(FilePath, root.ToString(Formatting.Indented));
            stamp = Stamp(FilePath);
        }
    }
}
