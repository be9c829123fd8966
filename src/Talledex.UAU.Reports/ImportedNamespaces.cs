// Namespaces that files of this part import and that no part declares. Nothing of theirs is
// used; declaring them lets those imports resolve.
namespace LibCore.Fiscal.Dominio.DocumentosFiscais.DocumentosEletronicos.XML.Conteiner { }
namespace Talledex.UAU.DAL.Fiscal.Xml.Estruturas { }
namespace Talledex.UAU.Helpers.LegacyCalls { }
namespace Talledex.UAU.HelpersV2 { }
namespace Talledex.UAU.Interfaces.Infra.SecurityManager { }
namespace Talledex.UAU.Reports.Core.Base { }
namespace Talledex.UAU.Reports.Core.Extensions { }
namespace Talledex.UAU.Reports.DataSource { }
namespace Talledex.UAU.Reports.Fiscal.Helpers { }
namespace Talledex.UAU.Reports.Services.Models { }
namespace Talledex.UAU.Repositorio.RepositorioWeb { }
namespace UAU.Helpers { }
namespace UAU.Reports.Folha.Rubricas.Extensions { }
