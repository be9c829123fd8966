// Stands in for Microsoft.AspNet.WebApi.Versioning: the actions of one API version.
using System.Collections.ObjectModel;

namespace Microsoft.Web.Http.Description
{
    public class ApiDescriptionGroup
    {
        public ApiDescriptionGroup(ApiVersion apiVersion, string name)
        {
            ApiVersion = apiVersion;
            Name = name;
        }

        public ApiVersion ApiVersion { get; }
        public string Name { get; }
        public bool IsDeprecated { get; set; }
        public Collection<VersionedApiDescription> ApiDescriptions { get; } = new Collection<VersionedApiDescription>();
    }

    public class ApiDescriptionGroupCollection : Collection<ApiDescriptionGroup>
    {
    }
}
