/*
 * Lists budgets for a user and queries the purchase-schedule pendencies, with inputs returned as a
 * DataTable and services as DTOs, both filtered by budget keys passed in one string.
 */
using System.Collections.Generic;
using System.Data;
using Talledex.UAU.Dal.Interfaces.Dto;


namespace Talledex.UAU.Obras.Planejamento.Interfaces.CronogramaCompras
{
    public interface ICronogramaCompras
    {
        IEnumerable<IOrcamentoVincPLPopUPDTO> ListarOrcamentos(string usuario);
        DataTable ConsultarInsumosPendenciasCronogramaCompraOrc(string chavesOrcamento);
        IEnumerable<IServicoValidacaoCronogramaOrcDTO> ConsultarServicosPendenciasCronogramaCompraOrc(string chavesOrcamento);
    }
}
