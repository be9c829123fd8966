/*
 * Declares one read that returns IHistoricoDvq records for an instalment, found by company, obra,
 * process and instalment number.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Pagamentos.Interfaces
{
    public interface IHistoricoDvqParcela
    {
        List<IHistoricoDvq> ConsultarHistoricoDvqdaParcela(int empresa, string obra, int processo, int parcela);
    }
}
