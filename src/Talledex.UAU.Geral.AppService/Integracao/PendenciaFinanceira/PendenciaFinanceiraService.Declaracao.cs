using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface;
using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Modelo;
using Talledex.UAU.Pagamentos.Interfaces.DTO.VoTiesc;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira
{
    public partial class PendenciaFinanceiraService : Talledex.UAU.AppService.Core.AppInicialize.ServicesBase, IPendenciaFinanceiraService
    {
    }
}
