// Namespaces that files of this part import and that no part declares. Nothing of theirs is
// used; declaring them lets those imports resolve.
namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Helpers { }
namespace Talledex.UAU.Dominio.Seguranca.AppService.Interface { }
namespace Talledex.UAU.Geral.AppService.Integracao.GED.Helper { }
namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Modelo { }
namespace Talledex.UAU.Geral.AppService.Interface.Comum { }
namespace Talledex.UAU.Helpers.Comum { }
namespace Talledex.UAU.Helpers.Comum.Dictionarys { }
namespace Talledex.UAU.Pagamentos.Interfaces.DTO.VoTiesc { }
