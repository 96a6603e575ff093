// Stand-in for the BIM program (Tekla.Structures.Catalogs): material catalogue items, kept with the model.
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Tekla.Structures.Model;

namespace Tekla.Structures.Catalogs
{
    [JsonObject(MemberSerialization.OptIn)]
    public class MaterialItem
    {
        public enum MaterialItemTypeEnum { CONCRETE, STEEL, REBAR, STEELCOLDFORMED, Aluminum, TIMBER, MASONRY }

        [JsonProperty] public string MaterialName { get; set; } = "";
        [JsonProperty] public string AliasName1 { get; set; } = "";
        [JsonProperty] public string AliasName2 { get; set; } = "";
        [JsonProperty] public string AliasName3 { get; set; } = "";
        [JsonProperty] public MaterialItemTypeEnum Type { get; set; }
        [JsonProperty] public double ProfileDensity { get; set; }
        [JsonProperty] public double PlateDensity { get; set; }

        /// <summary>Adds the item to the model's catalogue; False when not connected or the name is taken.</summary>
        public bool Insert()
        {
            BimStore store = BimStore.Current;
            if (store == null || store.Materials.Any(m => (string)m["MaterialName"] == MaterialName)) return false;
            store.Materials.Add(JObject.FromObject(this, BimStore.Serializer));
            return true;
        }
    }
}
