// Stands in for Microsoft.AspNet.WebApi.Versioning: the options given to AddVersionedApiExplorer.
namespace Microsoft.Web.Http.Description
{
    public class ApiExplorerOptions
    {
        /// <summary>Format of each version group's name, read by ApiVersion.ToString(format).</summary>
        public string GroupNameFormat { get; set; }
    }
}
