// Stands in for Microsoft.AspNet.WebApi.Versioning: the API explorer that groups actions per version.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Web.Http;
using System.Web.Http.Description;
using Microsoft.Web.Http.Routing;
using Microsoft.Web.Http.Versioning;

namespace Microsoft.Web.Http.Description
{
    /// <summary>
    /// Explores the actions as the framework's explorer does, once for each version their
    /// controller serves, with the version put in place of the route's version segment.
    /// As IApiExplorer it gives every versioned description in one list.
    /// </summary>
    public class VersionedApiExplorer : IApiExplorer
    {
        private readonly HttpConfiguration configuration;
        private readonly ApiExplorerOptions options;
        private readonly Lazy<ApiDescriptionGroupCollection> groups;
        private readonly Lazy<Collection<ApiDescription>> flat;

        public VersionedApiExplorer(HttpConfiguration configuration, ApiExplorerOptions options)
        {
            this.configuration = configuration;
            this.options = options ?? new ApiExplorerOptions();
            groups = new Lazy<ApiDescriptionGroupCollection>(Explore);
            flat = new Lazy<Collection<ApiDescription>>(() => new Collection<ApiDescription>(groups.Value.SelectMany(g => g.ApiDescriptions).Cast<ApiDescription>().ToList()));
        }

        /// <summary>The descriptions grouped by API version, lowest version first.</summary>
        public ApiDescriptionGroupCollection ApiDescriptions => groups.Value;

        Collection<ApiDescription> IApiExplorer.ApiDescriptions => flat.Value;

        private ApiDescriptionGroupCollection Explore()
        {
            configuration.EnsureInitialized();
            var result = new ApiDescriptionGroupCollection();
            var explorer = new ApiExplorer(configuration);
            foreach (var description in explorer.ApiDescriptions)
            {
                var controller = description.ActionDescriptor?.ControllerDescriptor;
                if (controller == null) continue;
                foreach (var declared in ControllerVersions.Of(controller))
                {
                    var version = declared.Version;
                    var group = result.FirstOrDefault(g => g.ApiVersion == version);
                    if (group == null)
                    {
                        group = new ApiDescriptionGroup(version, version.ToString(options.GroupNameFormat)) { IsDeprecated = true };
                        result.Add(group);
                    }
                    if (!declared.Deprecated) group.IsDeprecated = false;
                    group.ApiDescriptions.Add(Copy(description, group, declared.Deprecated));
                }
            }
            var ordered = result.OrderBy(g => g.ApiVersion).ToList();
            result.Clear();
            foreach (var group in ordered) result.Add(group);
            return result;
        }

        private static VersionedApiDescription Copy(ApiDescription source, ApiDescriptionGroup group, bool deprecated)
        {
            var names = source.Route?.Constraints?.Where(c => c.Value is ApiVersionRouteConstraint).Select(c => c.Key).ToList();
            if (names == null || names.Count == 0) names = new[] { "version" }.ToList();

            var copy = new VersionedApiDescription
            {
                GroupName = group.Name,
                ApiVersion = group.ApiVersion,
                IsDeprecated = deprecated,
                HttpMethod = source.HttpMethod,
                RelativePath = source.RelativePath,
                ActionDescriptor = source.ActionDescriptor,
                Route = source.Route,
                Documentation = source.Documentation,
            };
            if (copy.ResponseDescription != null && source.ResponseDescription != null)
            {
                copy.ResponseDescription.DeclaredType = source.ResponseDescription.DeclaredType;
                copy.ResponseDescription.ResponseType = source.ResponseDescription.ResponseType;
                copy.ResponseDescription.Documentation = source.ResponseDescription.Documentation;
            }
            foreach (var name in names)
                copy.RelativePath = copy.RelativePath?.Replace("{" + name + "}", group.ApiVersion.ToString("VVV"));
            foreach (var parameter in source.ParameterDescriptions)
                if (!names.Contains(parameter.Name, StringComparer.OrdinalIgnoreCase)) copy.ParameterDescriptions.Add(parameter);
            foreach (var formatter in source.SupportedRequestBodyFormatters) copy.SupportedRequestBodyFormatters.Add(formatter);
            foreach (var formatter in source.SupportedResponseFormatters) copy.SupportedResponseFormatters.Add(formatter);
            return copy;
        }
    }
}
