// Stands in for Swashbuckle.Core: builds the Swagger 2.0 document of one version from the configuration's IApiExplorer.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Web.Http;
using System.Web.Http.Controllers;
using System.Web.Http.Description;
using Newtonsoft.Json;
using Swashbuckle.Swagger;
using Swashbuckle.Swagger.Annotations;

namespace Swashbuckle.Application
{
    internal sealed class SwaggerGenerator
    {
        private readonly HttpConfiguration httpConfig;
        private readonly SwaggerDocsConfig config;
        private readonly Lazy<IDictionary<string, Info>> versions;
        private readonly Lazy<XmlComments> xmlComments;

        internal SwaggerGenerator(HttpConfiguration httpConfig, SwaggerDocsConfig config)
        {
            this.httpConfig = httpConfig;
            this.config = config;
            versions = new Lazy<IDictionary<string, Info>>(ReadVersions);
            xmlComments = new Lazy<XmlComments>(() => new XmlComments(config.XmlCommentsPaths));
        }

        /// <summary>The versions that have a document, each with its info; "v1" when no versions are set.</summary>
        internal IDictionary<string, Info> Versions => versions.Value;

        private IDictionary<string, Info> ReadVersions()
        {
            var result = new Dictionary<string, Info>(StringComparer.OrdinalIgnoreCase);
            if (config.VersionInfo == null)
            {
                result.Add("v1", new Info { version = "v1", title = "API" });
                return result;
            }
            httpConfig.EnsureInitialized();
            var builder = new VersionInfoBuilder();
            config.VersionInfo(builder);
            foreach (var version in builder.Versions) result[version.Key] = version.Value.Info;
            return result;
        }

        internal string Serialize(SwaggerDocument document) =>
            JsonConvert.SerializeObject(document, config.Indented ? Formatting.Indented : Formatting.None,
                new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });

        /// <summary>The document of a version, or null when there is no such version.</summary>
        internal SwaggerDocument GetSwagger(string rootUrl, string apiVersion)
        {
            Info info;
            if (!Versions.TryGetValue(apiVersion ?? "", out info)) return null;

            var explorer = httpConfig.Services.GetApiExplorer();
            var registry = new SchemaRegistry(httpConfig.Formatters.JsonFormatter?.SerializerSettings?.ContractResolver, config.FullTypeNameInSchemaIds, xmlComments.Value);
            var root = new Uri(rootUrl);
            var document = new SwaggerDocument
            {
                info = info,
                host = root.Authority,
                basePath = root.AbsolutePath.TrimEnd('/').Length == 0 ? "/" : root.AbsolutePath.TrimEnd('/'),
                schemes = new List<string> { root.Scheme },
                paths = new Dictionary<string, PathItem>(),
            };

            var descriptions = explorer.ApiDescriptions
                .Where(d => config.VersionSupportResolver == null || config.VersionSupportResolver(d, apiVersion))
                .OrderBy(d => d.RelativePath, StringComparer.OrdinalIgnoreCase)
                .ToList();
            var operationFilters = config.OperationFilters.Select(f => f()).ToList();
            foreach (var description in descriptions)
            {
                var path = "/" + (description.RelativePath ?? "").Split('?')[0];
                PathItem item;
                if (!document.paths.TryGetValue(path, out item))
                {
                    item = new PathItem();
                    document.paths.Add(path, item);
                }
                var operation = CreateOperation(description, path, registry);
                foreach (var filter in operationFilters) filter.Apply(operation, registry, description);
                SetOperation(item, description.HttpMethod.Method, operation);
            }

            document.definitions = registry.Definitions.Count > 0 ? registry.Definitions : null;
            foreach (var filter in config.DocumentFilters.Select(f => f())) filter.Apply(document, registry, explorer);
            return document;
        }

        private static void SetOperation(PathItem item, string method, Operation operation)
        {
            // When two actions share a path and method, the first one is documented.
            switch (method.ToLowerInvariant())
            {
                case "get": item.get = item.get ?? operation; break;
                case "put": item.put = item.put ?? operation; break;
                case "post": item.post = item.post ?? operation; break;
                case "delete": item.delete = item.delete ?? operation; break;
                case "options": item.options = item.options ?? operation; break;
                case "head": item.head = item.head ?? operation; break;
                case "patch": item.patch = item.patch ?? operation; break;
            }
        }

        private Operation CreateOperation(ApiDescription description, string path, SchemaRegistry registry)
        {
            var action = description.ActionDescriptor;
            var method = (action as ReflectedHttpActionDescriptor)?.MethodInfo;
            var comments = xmlComments.Value;
            var operation = new Operation
            {
                tags = new List<string> { action.ControllerDescriptor.ControllerName },
                operationId = action.ControllerDescriptor.ControllerName + "_" + action.ActionName,
                summary = comments.MethodSummary(method) ?? description.Documentation,
                description = comments.MethodRemarks(method),
                parameters = new List<Parameter>(),
                responses = Responses(description, registry),
            };
            if (method != null && method.IsDefined(typeof(ObsoleteAttribute), true)) operation.deprecated = true;

            foreach (var parameterDescription in description.ParameterDescriptions)
            {
                var type = parameterDescription.ParameterDescriptor?.ParameterType ?? typeof(string);
                var text = comments.ParameterText(method, parameterDescription.Name) ?? parameterDescription.Documentation;
                var optional = parameterDescription.ParameterDescriptor?.IsOptional ?? false;
                if (parameterDescription.Source == ApiParameterSource.FromBody)
                {
                    operation.parameters.Add(new Parameter { name = parameterDescription.Name, @in = "body", description = text, required = !optional, schema = registry.GetOrRegister(type) });
                    continue;
                }
                if (parameterDescription.Source != ApiParameterSource.FromUri) continue;

                if (path.IndexOf("{" + parameterDescription.Name + "}", StringComparison.OrdinalIgnoreCase) >= 0)
                {
                    operation.parameters.Add(NonBody(parameterDescription.Name, "path", text, true, registry.GetOrRegister(type)));
                    continue;
                }
                var schema = registry.GetOrRegister(type);
                Schema definition;
                if (schema.@ref != null && registry.Definitions.TryGetValue(schema.@ref.Substring("#/definitions/".Length), out definition) && definition.properties != null)
                {
                    // A class read from the query string: one parameter for each of its properties.
                    foreach (var property in definition.properties)
                        operation.parameters.Add(NonBody(property.Key, "query", property.Value.description, definition.required?.Contains(property.Key) ?? false, property.Value));
                    continue;
                }
                operation.parameters.Add(NonBody(parameterDescription.Name, "query", text, !optional, schema));
            }
            if (operation.parameters.Count == 0) operation.parameters = null;

            if (description.ParameterDescriptions.Any(p => p.Source == ApiParameterSource.FromBody))
                operation.consumes = MediaTypes(description.SupportedRequestBodyFormatters.SelectMany(f => f.SupportedMediaTypes).Select(m => m.MediaType));
            operation.produces = MediaTypes(description.SupportedResponseFormatters.SelectMany(f => f.SupportedMediaTypes).Select(m => m.MediaType));
            return operation;
        }

        private static IList<string> MediaTypes(IEnumerable<string> types)
        {
            var list = types.Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            return list.Count > 0 ? list : null;
        }

        private static Parameter NonBody(string name, string location, string text, bool required, Schema schema)
        {
            var parameter = new Parameter { name = name, @in = location, description = text, required = required, type = schema.type ?? "string", format = schema.format, @enum = schema.@enum };
            if (schema.type == "array")
            {
                parameter.items = schema.items;
                parameter.collectionFormat = "multi";
            }
            return parameter;
        }

        private static IDictionary<string, Response> Responses(ApiDescription description, SchemaRegistry registry)
        {
            var responses = new SortedDictionary<string, Response>(StringComparer.Ordinal);
            var declared = description.ActionDescriptor.ControllerDescriptor.GetCustomAttributes<SwaggerResponseAttribute>()
                .Concat(description.ActionDescriptor.GetCustomAttributes<SwaggerResponseAttribute>());
            foreach (var attribute in declared)
            {
                // The action's own attributes come last and win over the controller's.
                responses[attribute.StatusCode.ToString()] = new Response
                {
                    description = attribute.Description ?? ReasonPhrase(attribute.StatusCode),
                    schema = attribute.Type == null ? null : registry.GetOrRegister(attribute.Type),
                };
            }
            if (responses.Count > 0) return responses;

            var type = description.ResponseDescription?.ResponseType ?? description.ResponseDescription?.DeclaredType;
            if (type == null || type == typeof(void))
                responses["204"] = new Response { description = ReasonPhrase(204) };
            else
                responses["200"] = new Response
                {
                    description = ReasonPhrase(200),
                    schema = typeof(IHttpActionResult).IsAssignableFrom(type) || typeof(HttpResponseMessage).IsAssignableFrom(type) ? null : registry.GetOrRegister(type),
                };
            return responses;
        }

        private static string ReasonPhrase(int statusCode) => Enum.IsDefined(typeof(HttpStatusCode), statusCode) ? ((HttpStatusCode)statusCode).ToString() : statusCode.ToString();
    }
}
