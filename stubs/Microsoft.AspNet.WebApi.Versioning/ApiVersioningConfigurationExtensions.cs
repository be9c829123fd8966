// Stands in for Microsoft.AspNet.WebApi.Versioning: AddApiVersioning and AddVersionedApiExplorer on HttpConfiguration.
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Web.Http;
using System.Web.Http.Description;
using System.Web.Http.Dispatcher;
using System.Web.Http.Routing;
using Microsoft.Web.Http.Description;
using Microsoft.Web.Http.Routing;
using Microsoft.Web.Http.Versioning;

namespace Microsoft.Web.Http
{
    public static class ApiVersioningConfigurationExtensions
    {
        /// <summary>
        /// Turns on versioning: the "apiVersion" route constraint, the requested version read from
        /// the route (the default one where none is given and that is allowed), and, when
        /// ReportApiVersions is set, the "api-supported-versions" header.
        /// </summary>
        public static void AddApiVersioning(this HttpConfiguration configuration, Action<ApiVersioningOptions> setupAction)
        {
            var options = new ApiVersioningOptions();
            setupAction?.Invoke(options);
            configuration.Properties[ControllerVersions.OptionsKey] = options;
            configuration.Services.Replace(typeof(IHttpControllerSelector), new ApiVersionControllerSelector(configuration.Services.GetHttpControllerSelector(), options));
            if (options.ReportApiVersions) configuration.MessageHandlers.Add(new ReportApiVersionsHandler());

            // Attribute routes are built when the configuration is initialized, with the
            // DefaultInlineConstraintResolver given to (or made by) MapHttpAttributeRoutes: at that
            // moment "apiVersion" is put into every such resolver the initializers hold, whether
            // MapHttpAttributeRoutes was called before or after this.
            var previous = configuration.Initializer;
            configuration.Initializer = config =>
            {
                RegisterConstraint(config.Initializer, new HashSet<object>());
                previous?.Invoke(config);
            };
        }

        /// <summary>Makes the versioned explorer the configuration's IApiExplorer and returns it.</summary>
        public static VersionedApiExplorer AddVersionedApiExplorer(this HttpConfiguration configuration, Action<ApiExplorerOptions> setupAction)
        {
            var options = new ApiExplorerOptions();
            setupAction?.Invoke(options);
            var explorer = new VersionedApiExplorer(configuration, options);
            configuration.Services.Replace(typeof(IApiExplorer), explorer);
            return explorer;
        }

        private static void RegisterConstraint(object holder, HashSet<object> seen)
        {
            if (holder == null || !seen.Add(holder)) return;
            var resolver = holder as DefaultInlineConstraintResolver;
            if (resolver != null)
            {
                if (!resolver.ConstraintMap.ContainsKey("apiVersion")) resolver.ConstraintMap.Add("apiVersion", typeof(ApiVersionRouteConstraint));
                return;
            }
            var handler = holder as Delegate;
            if (handler != null)
            {
                foreach (var part in handler.GetInvocationList()) RegisterConstraint(part.Target, seen);
                return;
            }
            // The closure objects of the initializers: follow their resolver and delegate fields.
            foreach (var field in holder.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
            {
                if (typeof(IInlineConstraintResolver).IsAssignableFrom(field.FieldType) || typeof(Delegate).IsAssignableFrom(field.FieldType) || field.FieldType.IsDefined(typeof(System.Runtime.CompilerServices.CompilerGeneratedAttribute), false))
                    RegisterConstraint(field.GetValue(holder), seen);
            }
        }
    }
}
