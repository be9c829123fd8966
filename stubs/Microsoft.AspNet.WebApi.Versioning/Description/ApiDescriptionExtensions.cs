// Stands in for Microsoft.AspNet.WebApi.Versioning: ApiDescription.GetGroupName().
using System.Web.Http.Description;

namespace Microsoft.Web.Http.Description
{
    public static class ApiDescriptionExtensions
    {
        /// <summary>The version group name of a description from the versioned explorer, else null.</summary>
        public static string GetGroupName(this ApiDescription apiDescription) => (apiDescription as VersionedApiDescription)?.GroupName;
    }
}
