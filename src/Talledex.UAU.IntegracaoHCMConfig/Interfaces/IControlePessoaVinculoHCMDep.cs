/*
 * Matches on numEmp, tipCol and numCad like IControlePessoaVinculoHCM, adds numDep, and returns
 * IPessoasVinculoHCMDep records.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces
{
    public interface IControlePessoaVinculoHCMDep
    {
        IEnumerable<IPessoasVinculoHCMDep> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad, string numDep);
    }
}
