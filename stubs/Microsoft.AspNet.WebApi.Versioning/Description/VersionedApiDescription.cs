// Stands in for Microsoft.AspNet.WebApi.Versioning: one action as served by one API version.
using System.Web.Http.Description;

namespace Microsoft.Web.Http.Description
{
    public class VersionedApiDescription : ApiDescription
    {
        public string GroupName { get; set; }
        public ApiVersion ApiVersion { get; set; }
        public bool IsDeprecated { get; set; }
    }
}
