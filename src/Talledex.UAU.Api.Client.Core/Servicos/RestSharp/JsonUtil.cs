using System;
using System.Collections.Concurrent;
using System.Linq;
using Newtonsoft.Json;

namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>
    /// JSON of the client. The callers also ask for interfaces (the DTO interfaces of their
    /// parts): such a type is read into the class that implements it.
    /// </summary>
    internal static class JsonUtil
    {
        private static readonly JsonSerializerSettings Leitura = new JsonSerializerSettings
        {
            Converters = { new InterfaceConverter() }
        };

        internal static T Deserializar<T>(string json)
        {
            if (string.IsNullOrEmpty(json))
                return default(T);
            return JsonConvert.DeserializeObject<T>(json, Leitura);
        }

        internal static string Serializar(object valor, bool identado = false)
        {
            return JsonConvert.SerializeObject(valor, identado ? Formatting.Indented : Formatting.None);
        }

        private class InterfaceConverter : JsonConverter
        {
            private static readonly ConcurrentDictionary<Type, Type> Implementacoes = new ConcurrentDictionary<Type, Type>();

            public override bool CanWrite => false;

            public override bool CanConvert(Type objectType)
            {
                return (objectType.IsInterface || objectType.IsAbstract)
                       && !(objectType.Namespace ?? "").StartsWith("System")
                       && Implementacao(objectType) != null;
            }

            public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
            {
                if (reader.TokenType == JsonToken.Null)
                    return null;
                return serializer.Deserialize(reader, Implementacao(objectType));
            }

            public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
            {
                throw new NotSupportedException();
            }

            // The class is looked for in the interface's own assembly first, then in the others
            // loaded; among several, one named after the interface (IResponseToken:
            // ResponseToken...) is taken.
            private static Type Implementacao(Type tipo)
            {
                return Implementacoes.GetOrAdd(tipo, tipoPedido =>
                {
                    var assemblies = new[] { tipoPedido.Assembly }.Concat(AppDomain.CurrentDomain.GetAssemblies().Where(a => a != tipoPedido.Assembly && !a.IsDynamic));
                    foreach (var assembly in assemblies)
                    {
                        Type[] tipos;
                        try { tipos = assembly.GetTypes(); }
                        catch (System.Reflection.ReflectionTypeLoadException ex) { tipos = ex.Types.Where(x => x != null).ToArray(); }
                        var candidatos = tipos.Where(x => x.IsClass && !x.IsAbstract && !x.ContainsGenericParameters
                                                          && tipoPedido.IsAssignableFrom(x) && x.GetConstructor(Type.EmptyTypes) != null).ToList();
                        if (candidatos.Count > 0)
                        {
                            string nome = tipoPedido.IsInterface && tipoPedido.Name.StartsWith("I") ? tipoPedido.Name.Substring(1) : tipoPedido.Name;
                            return candidatos.FirstOrDefault(x => x.Name.StartsWith(nome)) ?? candidatos[0];
                        }
                    }
                    return null;
                });
            }
        }
    }
}
