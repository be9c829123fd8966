/*
 * Contract for payment records of financial pendencies: changing form and type, finding a record
 * by pendency code, and saving a list.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.PendenciaFinanceira
{
    public interface IControlePendenciaFinanceiraHCMPagamento
    {
        /// <summary>
        /// numRateio and isAgrupado are optional and default to null and false.
        /// </summary>
        bool AlterarFormaTipo(string valForma, string valTipo, int numPendencia, int? numRateio = null, bool isAgrupado = false);
        IPendenciaFinanceiraHCMPagamento BuscarPorPendencia(int Codigo, bool rateio);
        void GravarPagamentos(IList<IPendenciaFinanceiraHCMPagamento> lstPaga);
    }
}
