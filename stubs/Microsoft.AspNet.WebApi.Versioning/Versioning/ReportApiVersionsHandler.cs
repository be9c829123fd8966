// Stands in for Microsoft.AspNet.WebApi.Versioning: the "api-supported-versions" answer header.
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace Microsoft.Web.Http.Versioning
{
    internal sealed class ReportApiVersionsHandler : DelegatingHandler
    {
        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            var response = await base.SendAsync(request, cancellationToken);
            object value;
            if (response != null && request.Properties.TryGetValue(ControllerVersions.SupportedVersionsKey, out value))
            {
                var versions = (IList<ApiVersionAttribute>)value;
                var supported = versions.Where(v => !v.Deprecated).Select(v => v.Version).Distinct().OrderBy(v => v).ToList();
                var deprecated = versions.Where(v => v.Deprecated).Select(v => v.Version).Distinct().Except(supported).OrderBy(v => v).ToList();
                if (supported.Count > 0) response.Headers.TryAddWithoutValidation("api-supported-versions", string.Join(", ", supported));
                if (deprecated.Count > 0) response.Headers.TryAddWithoutValidation("api-deprecated-versions", string.Join(", ", deprecated));
            }
            return response;
        }
    }
}
