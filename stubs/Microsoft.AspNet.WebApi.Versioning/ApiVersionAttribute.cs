// Stands in for Microsoft.AspNet.WebApi.Versioning: the [ApiVersion] attribute on controllers.
using System;

namespace Microsoft.Web.Http
{
    /// <summary>Names a version that a controller serves; a controller without one serves the default version.</summary>
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true, Inherited = false)]
    public sealed class ApiVersionAttribute : Attribute
    {
        public ApiVersionAttribute(string version)
        {
            Version = ApiVersion.Parse(version);
        }

        public ApiVersion Version { get; }

        /// <summary>The version is still served but will be dropped.</summary>
        public bool Deprecated { get; set; }
    }
}
