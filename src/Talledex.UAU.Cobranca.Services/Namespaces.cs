// Namespaces that files of this part import and that hold no type of this part's own.
namespace Talledex.UAU.Cobranca.Services.Servicos.Abc { }
namespace Talledex.UAU.Cobranca.Services.Servicos.Itau { }
namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.ItauOnlineV2 { }
namespace Talledex.UAU.Cobranca.Services.Dados.BoletoDigital { }
namespace Talledex.UAU.Cobranca.Services.PJBankHelper { }
namespace Talledex.UAU.Cobranca.Services.Matricula.Telefones { }
// Imported by Dominios/Bancario/GerenciamentoConsentimento.cs, which uses no type of them.
namespace Talledex.UAU.Helpers.Sistema.Resource { }
namespace Talledex.UAU.Helpers.UAUServicosService { }
namespace Dradevio.Utils.Util.Models { }
