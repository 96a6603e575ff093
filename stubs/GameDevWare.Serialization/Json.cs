// Stand-in for the GameDevWare.Serialization JSON library (outside code that cannot be had).
// Only the member part 001 calls; it hands on to Newtonsoft.Json, which reads the files back.
using Newtonsoft.Json;

namespace GameDevWare.Serialization
{
    public static class Json
    {
        public static string SerializeToString<T>(T value)
        {
            return JsonConvert.SerializeObject(value);
        }
    }
}
