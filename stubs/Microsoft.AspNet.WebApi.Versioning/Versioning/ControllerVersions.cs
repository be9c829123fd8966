// Stands in for Microsoft.AspNet.WebApi.Versioning: which versions a controller serves.
using System.Collections.Generic;
using System.Linq;
using System.Web.Http;
using System.Web.Http.Controllers;

namespace Microsoft.Web.Http.Versioning
{
    internal static class ControllerVersions
    {
        internal const string OptionsKey = "Microsoft.Web.Http.Versioning.ApiVersioningOptions";
        internal const string SupportedVersionsKey = "Microsoft.Web.Http.Versioning.SupportedVersions";
        internal const string RequestedVersionKey = "Microsoft.Web.Http.Versioning.RequestedVersion";

        internal static ApiVersioningOptions Options(HttpConfiguration configuration)
        {
            object options;
            if (configuration != null && configuration.Properties.TryGetValue(OptionsKey, out options)) return (ApiVersioningOptions)options;
            return new ApiVersioningOptions();
        }

        /// <summary>The versions a controller declares with [ApiVersion], else the default one.</summary>
        internal static IList<ApiVersionAttribute> Of(HttpControllerDescriptor controller)
        {
            var declared = controller.ControllerType.GetCustomAttributes(typeof(ApiVersionAttribute), false).Cast<ApiVersionAttribute>().ToList();
            if (declared.Count > 0) return declared;
            return new List<ApiVersionAttribute> { new ApiVersionAttribute(Options(controller.Configuration).DefaultApiVersion.ToString()) };
        }
    }
}
