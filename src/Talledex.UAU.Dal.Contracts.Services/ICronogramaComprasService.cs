/*
 * Declares purchase-schedule reads: budgets for a user, plus pending inputs and services for a
 * text list of budget keys. The inputs come back as a DataTable rather than typed DTOs.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using System.Collections.Generic;
    using System.Data;

    public interface ICronogramaComprasService
    {
        IEnumerable<IOrcamentoVincPLPopUPDTO> ListarOrcamentos(string usuario);

        DataTable ConsultarInsumosPendenciasCronogramaCompraOrc(string chavesOrcamento);

        IEnumerable<IServicoValidacaoCronogramaOrcDTO> ConsultarServicosPendenciasCronogramaCompraOrc(string chavesOrcamento);
    }
}
