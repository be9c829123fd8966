// The files of this part import these namespaces (a "using" of each) but use no name from them.
// A namespace is only seen in an assembly through a type it holds, so each holds one internal
// class with nothing in it, so that those imports resolve.

namespace Talledex.UAU.RegistroRecebiveis.Enums { internal static class NamespaceEnums { } }

namespace Talledex.UAU.RegistroRecebiveis.Entidades { internal static class NamespaceEntidades { } }

namespace Talledex.UAU.RegistroRecebiveis.Extensoes { internal static class NamespaceExtensoes { } }

namespace Talledex.UAU.RegistroRecebiveis.Tools { internal static class NamespaceTools { } }

namespace Talledex.UAU.RegistroRecebiveis.Validacoes { internal static class NamespaceValidacoes { } }

namespace Talledex.UAU.RegistroRecebiveis.Modelos.Negocio { internal static class NamespaceNegocio { } }

namespace Talledex.UAU.RegistroRecebiveis.Modelos.TipoCarteira { internal static class NamespaceTipoCarteira { } }

// RegistroRecebiveis.ConversaoTransmitidosExclusaoEParcelas.cs imports Contracts.Conexao and
// Contracts.PrincipalSistema from inside this part's namespace.
namespace Talledex.UAU.RegistroRecebiveis.Contracts.Conexao { internal static class NamespaceConexao { } }

namespace Talledex.UAU.RegistroRecebiveis.Contracts.PrincipalSistema { internal static class NamespacePrincipalSistema { } }

namespace Talledex.UAU.Helpers.Cadastrar { internal static class NamespaceCadastrar { } }

namespace Talledex.UAU.Helpers.Sistema.Clientes { internal static class NamespaceClientes { } }

namespace Talledex.UAU.Helpers.Vendas.Enums { internal static class NamespaceVendasEnums { } }

namespace Talledex.UAU.Helpers.Vendas.Parcelas { internal static class NamespaceParcelas { } }

namespace Talledex.UAU.Helpers.UAUEvent.Entities { internal static class NamespaceEntities { } }

namespace Talledex.UAU.Helpers.Objetos { internal static class NamespaceObjetos { } }

namespace Talledex.UAU.Helpers.Dados { internal static class NamespaceDados { } }

namespace Talledex.UAU.Helpers.Utilitarios { internal static class NamespaceUtilitarios { } }

namespace Talledex.UAU.Dal.Contracts.Interfaces.RegistroRecebiveis { internal static class NamespaceContractsRegistroRecebiveis { } }

namespace Talledex.UAU.Dal.Contracts.Dto.Cadastro { internal static class NamespaceCadastro { } }

namespace Talledex.UAU.Dal.Contracts.PrincipalSistema { internal static class NamespaceContractsPrincipalSistema { } }

namespace Talledex.UAU.Dal.Interfaces.RegistroRecebiveis { internal static class NamespaceInterfacesRegistroRecebiveis { } }

namespace Talledex.UAU.Dal.Interfaces.Dto.PrincipalSistema { internal static class NamespaceDtoPrincipalSistema { } }

namespace UAU.Interfaces.Infra.Repositorios.Parametros { internal static class NamespaceParametros { } }

namespace UAU.Dal.Contracts.Dto { internal static class NamespaceDto { } }
