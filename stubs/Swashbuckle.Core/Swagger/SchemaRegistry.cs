// Stands in for Swashbuckle.Core: builds the JSON schemas of the types that actions take and give.
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Net.Http;
using System.Web.Http;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json.Serialization;

namespace Swashbuckle.Swagger
{
    /// <summary>
    /// Schemas follow the contracts of the Newtonsoft.Json serializer that Web API writes with;
    /// classes go to the document's definitions and are named by reference.
    /// </summary>
    public class SchemaRegistry
    {
        private readonly IContractResolver contractResolver;
        private readonly bool useFullTypeNameInSchemaIds;
        private readonly XmlComments xmlComments;
        private readonly Dictionary<Type, string> ids = new Dictionary<Type, string>();

        internal SchemaRegistry(IContractResolver contractResolver, bool useFullTypeNameInSchemaIds, XmlComments xmlComments)
        {
            this.contractResolver = contractResolver ?? new DefaultContractResolver();
            this.useFullTypeNameInSchemaIds = useFullTypeNameInSchemaIds;
            this.xmlComments = xmlComments;
            Definitions = new SortedDictionary<string, Schema>(StringComparer.Ordinal);
        }

        public IDictionary<string, Schema> Definitions { get; }

        public Schema GetOrRegister(Type type)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            var primitive = Primitive(type);
            if (primitive != null) return primitive;
            if (type == typeof(object) || typeof(JToken).IsAssignableFrom(type) || typeof(HttpResponseMessage).IsAssignableFrom(type)
                || typeof(IHttpActionResult).IsAssignableFrom(type) || typeof(HttpContent).IsAssignableFrom(type))
                return new Schema { type = "object" };

            JsonContract contract;
            try { contract = contractResolver.ResolveContract(type); }
            catch (Exception) { return new Schema { type = "object" }; }

            var dictionary = contract as JsonDictionaryContract;
            if (dictionary != null) return new Schema { type = "object", additionalProperties = GetOrRegister(dictionary.DictionaryValueType ?? typeof(object)) };
            var array = contract as JsonArrayContract;
            if (array != null) return new Schema { type = "array", items = GetOrRegister(array.CollectionItemType ?? typeof(object)) };
            var obj = contract as JsonObjectContract;
            // Framework classes (DataTable, Stream, Exception...) are left as plain objects.
            if (obj == null || (type.Namespace ?? "").StartsWith("System", StringComparison.Ordinal)) return new Schema { type = contract is JsonPrimitiveContract || contract is JsonStringContract ? "string" : "object" };

            string id;
            if (!ids.TryGetValue(type, out id))
            {
                id = SchemaId(type);
                if (ids.ContainsValue(id)) id = FullId(type);
                ids.Add(type, id);
                var schema = new Schema { type = "object", description = xmlComments?.TypeSummary(type), properties = new Dictionary<string, Schema>() };
                Definitions[id] = schema;
                var required = new List<string>();
                foreach (var property in obj.Properties.Where(p => !p.Ignored && p.Readable))
                {
                    var propertySchema = GetOrRegister(property.PropertyType ?? typeof(object));
                    if (propertySchema.@ref == null)
                        propertySchema.description = xmlComments?.MemberSummary(property.DeclaringType?.GetMember(property.UnderlyingName).FirstOrDefault());
                    schema.properties[property.PropertyName] = propertySchema;
                    if (property.Required == Required.Always || property.Required == Required.AllowNull
                        || (property.AttributeProvider != null && property.AttributeProvider.GetAttributes(typeof(RequiredAttribute), true).Count > 0))
                        required.Add(property.PropertyName);
                }
                if (required.Count > 0) schema.required = required;
            }
            return new Schema { @ref = "#/definitions/" + id };
        }

        private static Schema Primitive(Type type)
        {
            if (type.IsEnum)
                return new Schema { type = "integer", format = "int32", @enum = Enum.GetValues(type).Cast<object>().Select(v => (object)Convert.ToInt64(v)).ToList() };
            switch (Type.GetTypeCode(type))
            {
                case TypeCode.Boolean: return new Schema { type = "boolean" };
                case TypeCode.Byte: case TypeCode.SByte: case TypeCode.Int16: case TypeCode.UInt16: case TypeCode.Int32: case TypeCode.UInt32:
                    return new Schema { type = "integer", format = "int32" };
                case TypeCode.Int64: case TypeCode.UInt64: return new Schema { type = "integer", format = "int64" };
                case TypeCode.Single: return new Schema { type = "number", format = "float" };
                case TypeCode.Double: case TypeCode.Decimal: return new Schema { type = "number", format = "double" };
                case TypeCode.DateTime: return new Schema { type = "string", format = "date-time" };
                case TypeCode.Char: case TypeCode.String: return new Schema { type = "string" };
            }
            if (type == typeof(DateTimeOffset)) return new Schema { type = "string", format = "date-time" };
            if (type == typeof(Guid)) return new Schema { type = "string", format = "uuid" };
            if (type == typeof(byte[])) return new Schema { type = "string", format = "byte" };
            if (type == typeof(TimeSpan) || type == typeof(Uri)) return new Schema { type = "string" };
            return null;
        }

        private string SchemaId(Type type) => useFullTypeNameInSchemaIds ? FullId(type) : FriendlyName(type, false);

        private static string FullId(Type type) => FriendlyName(type, true);

        private static string FriendlyName(Type type, bool full)
        {
            var name = full ? (type.IsGenericType ? type.GetGenericTypeDefinition().FullName : type.FullName) ?? type.Name : type.Name;
            name = name.Replace('+', '.');
            if (!type.IsGenericType) return name;
            var tick = name.IndexOf('`');
            if (tick >= 0) name = name.Substring(0, tick);
            return name + "[" + string.Join(",", type.GetGenericArguments().Select(a => FriendlyName(a, full))) + "]";
        }
    }
}
