/*
 * Loads the DVQ history for one installment, identified by empresa, obra, processo and parcela. It
 * uses a service from a fresh SQL unit of work and materializes the result into a list inside the
 * using block, before the unit of work is disposed.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Pagamentos.Interfaces;
using Talledex.UAU.Dal.Contracts;

namespace Talledex.UAU.Pagamentos.HistoricoDVQ
{
    internal class HistoricoDvqParcela : IHistoricoDvqParcela
    {
        public List<IHistoricoDvq> ConsultarHistoricoDvqdaParcela(int empresa, string obra, int processo, int parcela)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var histDvqService = unitOfWork.NewService<IHistoricoDvqService>();

                return histDvqService.ConsultarHistoricoDvqdaParcela(empresa, obra, processo, parcela).ToList();
            }
        }
    }
}
