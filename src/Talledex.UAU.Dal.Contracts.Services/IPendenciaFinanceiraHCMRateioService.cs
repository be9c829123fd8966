/*
 * Declares deletion and lookup of HCM pending-item rateio rows: by process and company strings, by
 * one pending id, or for a set of pending ids, including which unprocessed ones have rateios.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPendenciaFinanceiraHCMRateioService
    {
        void Delete(string idProc, string numEmp);

        void DeletePorIdPendencia(int idPendencia);

        IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaRateiosPorNumPendFinanceira(IEnumerable<int> numPfh_pfhr);

        IEnumerable<int> ObtenhaIdsPendFinanceiraNaoProcessadasComRateio(IEnumerable<int> numPfh_pfhr);
    }
}
