// Stands in for Microsoft.AspNet.WebApi.Versioning: reads the requested version and turns away versions a controller does not serve.
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Web.Http;
using System.Web.Http.Controllers;
using System.Web.Http.Dispatcher;
using System.Web.Http.Routing;
using Microsoft.Web.Http.Routing;

namespace Microsoft.Web.Http.Versioning
{
    internal sealed class ApiVersionControllerSelector : IHttpControllerSelector
    {
        private readonly IHttpControllerSelector inner;
        private readonly ApiVersioningOptions options;

        internal ApiVersionControllerSelector(IHttpControllerSelector inner, ApiVersioningOptions options)
        {
            this.inner = inner;
            this.options = options;
        }

        public IDictionary<string, HttpControllerDescriptor> GetControllerMapping() => inner.GetControllerMapping();

        public HttpControllerDescriptor SelectController(HttpRequestMessage request)
        {
            var controller = inner.SelectController(request);
            if (controller == null) return null;

            var versions = ControllerVersions.Of(controller);
            request.Properties[ControllerVersions.SupportedVersionsKey] = versions;

            ApiVersion requested;
            var text = RouteVersion(request.GetRouteData());
            if (string.IsNullOrEmpty(text))
            {
                if (!options.AssumeDefaultVersionWhenUnspecified)
                    throw new HttpResponseException(request.CreateErrorResponse(HttpStatusCode.BadRequest, "An API version is required, but was not specified."));
                requested = options.DefaultApiVersion;
            }
            else if (!ApiVersion.TryParse(text, out requested))
            {
                throw new HttpResponseException(request.CreateErrorResponse(HttpStatusCode.BadRequest, $"The API version '{text}' is not valid."));
            }

            if (!versions.Any(v => v.Version == requested))
                throw new HttpResponseException(request.CreateErrorResponse(HttpStatusCode.BadRequest,
                    $"The HTTP resource that matches the request URI '{request.RequestUri}' does not support the API version '{text ?? requested.ToString()}'."));

            request.Properties[ControllerVersions.RequestedVersionKey] = requested;
            return controller;
        }

        /// <summary>The value of the route parameter held by the apiVersion constraint ("version" in this project's templates).</summary>
        private static string RouteVersion(IHttpRouteData routeData)
        {
            if (routeData == null) return null;
            var all = new List<IHttpRouteData>(routeData.GetSubRoutes() ?? Enumerable.Empty<IHttpRouteData>()) { routeData };
            foreach (var data in all)
            {
                var names = data.Route?.Constraints?.Where(c => c.Value is ApiVersionRouteConstraint).Select(c => c.Key).ToList() ?? new List<string>();
                if (names.Count == 0) names.Add("version");
                foreach (var name in names)
                {
                    object value;
                    if (data.Values.TryGetValue(name, out value) && value != null && !string.IsNullOrEmpty(value.ToString())) return value.ToString();
                }
            }
            return null;
        }
    }
}
