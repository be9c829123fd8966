// Stands in for Microsoft.AspNet.WebApi.Versioning: the "apiVersion" inline route constraint.
using System.Collections.Generic;
using System.Net.Http;
using System.Web.Http.Routing;

namespace Microsoft.Web.Http.Routing
{
    /// <summary>Matches a route value that reads as an API version ("1", "1.0", "2.1").</summary>
    public sealed class ApiVersionRouteConstraint : IHttpRouteConstraint
    {
        public bool Match(HttpRequestMessage request, IHttpRoute route, string parameterName, IDictionary<string, object> values, HttpRouteDirection routeDirection)
        {
            object value;
            if (string.IsNullOrEmpty(parameterName) || !values.TryGetValue(parameterName, out value) || value == null) return false;
            ApiVersion version;
            return ApiVersion.TryParse(value.ToString(), out version);
        }
    }
}
