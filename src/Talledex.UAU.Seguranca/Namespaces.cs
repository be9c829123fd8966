// The files of this part import these namespaces (a "using" of each) but use no name from them.
// A namespace is only seen in an assembly through a type it holds, so each holds one internal
// class with nothing in it, so that those imports resolve.

namespace UAU.Common { internal static class NamespaceCommon { } }

namespace UAU.DAL { internal static class NamespaceDAL { } }


namespace UAU.Utils.GenericStringUtils { internal static class NamespaceGenericStringUtils { } }

namespace Talledex.UAU.Representation.Cadastros.Pessoas.Pessoas.DTO { internal static class NamespaceDTO { } }

namespace Talledex.UAU.Seguranca.Permissoes { internal static class NamespacePermissoes { } }

namespace Talledex.UAU.Seguranca.Permissoes.Dados.Descritores { internal static class NamespaceDescritores { } }
