// The files of this part import these namespaces (a "using" of each) but use no name from them.
// A namespace is only seen in an assembly through a type it holds, so each holds one internal
// class with nothing in it, so that those imports resolve.

namespace Talledex.UAU.ContratosVendas.AppServices.Ajudantes.Integracao { internal static class NamespaceIntegracao { } }

namespace Talledex.UAU.ContratosVendas.Ajudantes { internal static class NamespaceAjudantes { } }
