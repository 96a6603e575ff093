// Stand-in for the BIM program (Tekla.Structures.Model): components. The attribute files and the parts a component
// would make are not modelled; each Insert stores the component's number, file, attributes and input.
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Tekla.Structures.Geometry3d;

namespace Tekla.Structures.Model
{
    public class Component : ModelObject
    {
        ComponentInput input;

        [JsonProperty] public int Number { get; set; }
        [JsonProperty] string File { get; set; } = "";

        /// <summary>Name → { Type, Value }; a later call on the same name replaces the entry.</summary>
        [JsonProperty] JObject Attributes { get; set; } = new JObject();

        public bool LoadAttributesFromFile(string fileName)
        {
            File = fileName;
            return true;
        }

        public bool SetAttribute(string name, string value) => Set(name, "String", value);

        public bool SetAttribute(string name, int value) => Set(name, "Integer", value);

        public bool SetAttribute(string name, double value) => Set(name, "Double", value);

        bool Set(string name, string type, JToken value)
        {
            Attributes[name] = new JObject { ["Type"] = type, ["Value"] = value };
            return true;
        }

        public bool SetComponentInput(ComponentInput componentInput)
        {
            input = componentInput;
            return true;
        }

        /// <summary>Each Insert stores another component, its input points taken in the current work plane.</summary>
        internal override JObject Snapshot(BimStore store)
        {
            JObject o = base.Snapshot(store);
            o["Input"] = input == null ? new JArray() : input.ToJson(store.Plane);
            return o;
        }
    }

    /// <summary>Objects, positions and polygons in the order added; the points are read when the component is inserted.</summary>
    public class ComponentInput
    {
        readonly List<object> items = new List<object>();

        public bool AddInputObject(ModelObject modelObject) { items.Add(modelObject); return true; }

        public bool AddInputPolygon(Polygon polygon) { items.Add(polygon); return true; }

        public bool AddTwoInputPositions(Point point1, Point point2) { items.Add(new[] { point1, point2 }); return true; }

        public bool AddOneInputPosition(Point point) { items.Add(new[] { point }); return true; }

        internal JArray ToJson(TransformationPlane plane)
        {
            JArray Points(IEnumerable<Point> points) =>
                new JArray(points.Select(p => JObject.FromObject(plane.ToGlobal(p), BimStore.Serializer)));
            return new JArray(items.Select(item =>
                item is ModelObject o ? new JObject { ["Object"] = o.Identifier.ID }
                : item is Polygon polygon ? new JObject { ["Polygon"] = Points(polygon.Points.Cast<Point>()) }
                : new JObject { ["Positions"] = Points((Point[])item) }));
        }
    }
}
