// Stands in for Swashbuckle.Core: EnableSwagger and EnableSwaggerUi on HttpConfiguration.
using System;
using System.Web.Http;

namespace Swashbuckle.Application
{
    public static class HttpConfigurationExtensions
    {
        internal const string DocsRoute = "swagger/docs/{apiVersion}";
        internal const string UiRoute = "swagger/ui/{*assetPath}";

        /// <summary>Answers "swagger/docs/{apiVersion}" with the Swagger 2.0 document of that version.</summary>
        public static SwaggerEnabledConfiguration EnableSwagger(this HttpConfiguration httpConfig, Action<SwaggerDocsConfig> configure)
        {
            var docsConfig = new SwaggerDocsConfig();
            configure?.Invoke(docsConfig);
            var generator = new SwaggerGenerator(httpConfig, docsConfig);
            httpConfig.Routes.MapHttpRoute("swagger_docs", DocsRoute, null, null, new SwaggerDocsHandler(generator));
            return new SwaggerEnabledConfiguration(httpConfig, generator);
        }
    }

    public class SwaggerEnabledConfiguration
    {
        private readonly HttpConfiguration httpConfig;
        private readonly SwaggerGenerator generator;

        internal SwaggerEnabledConfiguration(HttpConfiguration httpConfig, SwaggerGenerator generator)
        {
            this.httpConfig = httpConfig;
            this.generator = generator;
        }

        /// <summary>Answers "swagger/ui/..." with a page that names the documents.</summary>
        public void EnableSwaggerUi(Action<SwaggerUiConfig> configure)
        {
            var uiConfig = new SwaggerUiConfig();
            configure?.Invoke(uiConfig);
            httpConfig.Routes.MapHttpRoute("swagger_ui", HttpConfigurationExtensions.UiRoute, null, null, new SwaggerUiHandler(generator, uiConfig));
        }
    }
}
