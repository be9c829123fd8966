// The callers import these namespaces of the library (a "using" of each) but use no name from
// them. A namespace is only seen in an assembly through a type it holds, so each holds one
// internal class with nothing in it, so that those imports resolve.

namespace Talledex.UAU.Api.Client.Core.Ambiente { internal static class NamespaceAmbiente { } }

namespace Talledex.UAU.Api.Client.Core.Extensoes { internal static class NamespaceExtensoes { } }

namespace Talledex.UAU.Api.Client.Core.Extensions { internal static class NamespaceExtensions { } }

namespace Talledex.UAU.Api.Client.Core.ViewModels { internal static class NamespaceViewModels { } }

namespace Talledex.UAU.Api.Client.Core.Interfaces.Classes { internal static class NamespaceClasses { } }

namespace Talledex.UAU.Api.Client.Core.Interfaces.Enumerates { internal static class NamespaceEnumerates { } }

namespace Talledex.UAU.Api.Client.Core.Servicos.Entity { internal static class NamespaceEntity { } }

namespace Talledex.UAU.Api.Client.Core.Servicos.Middlewares.LogevsMiddleware { internal static class NamespaceLogevsMiddleware { } }

namespace Talledex.UAU.Api.Client.Core.Servicos.Middlewares.LogevsMiddleware.LogevsModels { internal static class NamespaceLogevsModels { } }

// The name of the library without its first part, as Talledex.UAU.Cobranca.Services imports it.
namespace UAU.Api.Client.Core { internal static class NamespaceUAUApiClientCore { } }
