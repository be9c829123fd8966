/*
 * Adapts a Newtonsoft JsonSerializer to RestSharp's ISerializer, so request bodies and responses
 * go through Json.NET. The wrapped serializer's settings decide the JSON shape. Default builds a
 * new instance on each access that omits null members.
 */
using Newtonsoft.Json;
using RestSharp;
using RestSharp.Serializers;
using System.IO;

namespace Talledex.UAU.BoletoRegistroOnLine.Bibliotecas
{
    public class NewtonsoftJsonSerializer : ISerializer
    {
        private JsonSerializer serializer;

        public NewtonsoftJsonSerializer(JsonSerializer serializer)
        {
            this.serializer = serializer;
        }

        public string ContentType { get; set; } = "application/json";
        public string[] SupportedContentTypes { get; } =
        {
            "application/json", "text/json", "text/x-json", "text/javascript", "*+json"
        };

        /// <summary>
        /// Writes into an in-memory string; a null obj produces the JSON literal null.
        /// </summary>
        public string Serialize(object obj)
        {
            using (var stringWriter = new StringWriter())
            {
                using (var jsonTextWriter = new JsonTextWriter(stringWriter))
                {
                    serializer.Serialize(jsonTextWriter, obj);

                    return stringWriter.ToString();
                }
            }
        }

        /// <summary>
        /// Reads the raw response body with the wrapped serializer's settings.
        /// </summary>
        public T Deserialize<T>(IRestResponse response)
        {
            using (var stringReader = new StringReader(response.Content))
            {
                using (var jsonTextReader = new JsonTextReader(stringReader))
                {
                    return serializer.Deserialize<T>(jsonTextReader);
                }
            }
        }

        /// <summary>
        /// RestSharp hands body parameters here; only the parameter's Value is serialized, not its
        /// name.
        /// </summary>
        public string Serialize(Parameter parameter)
        {
            return Serialize(parameter.Value);
        }

        /// <summary>
        /// A fresh serializer on each access, so changing one instance's settings never affects
        /// another.
        /// </summary>
        public static NewtonsoftJsonSerializer Default
        {
            get
            {
                return new NewtonsoftJsonSerializer(new JsonSerializer()
                {
                    NullValueHandling = NullValueHandling.Ignore
                });
            }
        }

        public string RootElement { get; set; }

        public string Namespace { get; set; }

        public string DateFormat { get; set; }

        public DataFormat DataFormat { get; }
    }
}
