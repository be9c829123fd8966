/*
 * Declares one query returning the history records of a single installment, identified by company,
 * work, process and installment number.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IHistoricoDvqService
    {
        IEnumerable<IHistoricoDvq> ConsultarHistoricoDvqdaParcela(int empresa, string obra, int processo, int parcela);
    }
}
