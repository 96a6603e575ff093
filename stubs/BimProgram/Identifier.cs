// Stand-in for the BIM program's API (Tekla.Structures): the identifier that Insert gives a model object.
using System;
using Newtonsoft.Json;

namespace Tekla.Structures
{
    [JsonObject(MemberSerialization.OptIn)]
    public class Identifier
    {
        [JsonProperty] public int ID { get; set; }
        [JsonProperty] public Guid GUID { get; set; }

        public Identifier() { }

        public Identifier(int id) { ID = id; GUID = Guid.NewGuid(); }
    }
}
