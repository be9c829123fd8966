// Stands in for Swashbuckle.Core: the settings given to EnableSwagger.
using System;
using System.Collections.Generic;
using System.Web.Http.Description;
using Swashbuckle.Swagger;

namespace Swashbuckle.Application
{
    public class SwaggerDocsConfig
    {
        internal Func<ApiDescription, string, bool> VersionSupportResolver;
        internal Action<VersionInfoBuilder> VersionInfo;
        internal readonly List<string> XmlCommentsPaths = new List<string>();
        internal readonly List<Func<IOperationFilter>> OperationFilters = new List<Func<IOperationFilter>>();
        internal readonly List<Func<IDocumentFilter>> DocumentFilters = new List<Func<IDocumentFilter>>();
        internal bool FullTypeNameInSchemaIds;
        internal bool Indented;

        /// <summary>
        /// One document per version: the resolver picks the descriptions of a version, and the
        /// callback, run when a document is first asked for, names each version with its info.
        /// </summary>
        public void MultipleApiVersions(Func<ApiDescription, string, bool> versionSupportResolver, Action<VersionInfoBuilder> configure)
        {
            VersionSupportResolver = versionSupportResolver;
            VersionInfo = configure;
        }

        /// <summary>An XML documentation file to read summaries from, where it exists.</summary>
        public void IncludeXmlComments(string filePath) => XmlCommentsPaths.Add(filePath);

        public void OperationFilter<TFilter>() where TFilter : IOperationFilter, new() => OperationFilters.Add(() => new TFilter());

        public void DocumentFilter<TFilter>() where TFilter : IDocumentFilter, new() => DocumentFilters.Add(() => new TFilter());

        public void UseFullTypeNameInSchemaIds() => FullTypeNameInSchemaIds = true;

        public void PrettyPrint() => Indented = true;
    }

    public class VersionInfoBuilder
    {
        internal readonly Dictionary<string, InfoBuilder> Versions = new Dictionary<string, InfoBuilder>(StringComparer.OrdinalIgnoreCase);

        public InfoBuilder Version(string version, string title)
        {
            var builder = new InfoBuilder(version, title);
            Versions[version] = builder;
            return builder;
        }
    }

    public class InfoBuilder
    {
        internal readonly Info Info;

        internal InfoBuilder(string version, string title)
        {
            Info = new Info { version = version, title = title };
        }

        public InfoBuilder Description(string description)
        {
            Info.description = description;
            return this;
        }
    }
}
