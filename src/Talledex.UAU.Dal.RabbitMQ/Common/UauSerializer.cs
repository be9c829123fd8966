/*
 * Static wrappers over Newtonsoft.Json that serialize and deserialize reference types.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Dal.RabbitMQ.Common
{
    public static class UauSerializer
    {
        public static string JsonSerializer<T>(T value, bool identar = false)
            where T : class
        {
            // Output is indented only when identar is true, and compact single-line JSON
            // otherwise.
            return identar ? JsonConvert.SerializeObject(value, Formatting.Indented) : JsonConvert.SerializeObject(value);
        }
        public static T JsonDeserializer<T>(string value)
            where T : class
        {
            return JsonConvert.DeserializeObject<T>(value);
        }
    }
}
