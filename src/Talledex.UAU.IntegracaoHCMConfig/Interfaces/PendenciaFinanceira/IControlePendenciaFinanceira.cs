/*
 * A single query returning untyped objects, filtered by company, optional codPes and codCal, a
 * date range and a tipoData integer.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.PendenciaFinanceira
{
    public interface IControlePendenciaFinanceira
    {
        IEnumerable<object> ObterPendenciasConfirmadas(int empresaIefh, int? codPes, int? codCal, DateTime dataInicio,
            DateTime dataFim, int tipoData);
    }
}
