// Stands in for Swashbuckle.Core: the settings given to EnableSwaggerUi.
namespace Swashbuckle.Application
{
    public class SwaggerUiConfig
    {
        internal string Title = "Swagger UI";
        internal bool DiscoveryUrlSelector;
        internal bool Validator = true;

        public void DocumentTitle(string title) => Title = title;

        /// <summary>The page lets the reader choose among the documents of every version.</summary>
        public void EnableDiscoveryUrlSelector() => DiscoveryUrlSelector = true;

        public void DisableValidator() => Validator = false;
    }
}
