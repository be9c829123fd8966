// The files of this part import these namespaces (a "using" of each) but use no name from them.
// A namespace is only seen in an assembly through a type it holds, so each holds one internal
// class with nothing in it, so that those imports resolve.

namespace Talledex.UAU.ContratosVendas.Consultas.ContasRecebidas { internal static class NamespaceContasRecebidas { } }

namespace Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.DTO.PadraoCobranca { internal static class NamespacePadraoCobranca { } }

namespace Talledex.UAU.Dal.Contracts.CompartilharConexao { internal static class NamespaceCompartilharConexao { } }

namespace Talledex.UAU.UtilUAU { internal static class NamespaceUtilUAU { } }

namespace Talledex.UAU.Helpers.UtilException { internal static class NamespaceUtilException { } }

namespace Talledex.UAU.Helpers.UtilUau { internal static class NamespaceUtilUau { } }
