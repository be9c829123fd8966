// Stands in for Microsoft.AspNet.WebApi.Versioning: the options given to AddApiVersioning.
namespace Microsoft.Web.Http.Versioning
{
    public class ApiVersioningOptions
    {
        /// <summary>Answers carry the "api-supported-versions" header.</summary>
        public bool ReportApiVersions { get; set; }

        /// <summary>The version of controllers that name none, and of requests that name none when assumed.</summary>
        public ApiVersion DefaultApiVersion { get; set; } = new ApiVersion(1, 0);

        public bool AssumeDefaultVersionWhenUnspecified { get; set; }
    }
}
