/*
 * Serializes any object to indented JSON with Json.NET, leaving out properties whose value is
 * null.
 */
using Newtonsoft.Json;
using System.Xml.Serialization;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    public static class SerializacaoCustom
    {
        static public string SerializarObjeto(this object objeto)
        {
            var settings = new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore,
                Formatting = Formatting.Indented,
            };

            return JsonConvert.SerializeObject(objeto, settings);
        }
    }
}
