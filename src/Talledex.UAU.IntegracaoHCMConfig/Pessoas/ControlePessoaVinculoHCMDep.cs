/*
 * Looks up dependant-link records through IPessoasVinculoHCMDepService.ObtenhaCorrespondencias.
 * numEmp, tipCol, numCad and numDep are passed unchanged inside a unit of work opened for the call
 * and disposed on return. No transaction is begun.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;

namespace Talledex.UAU.IntegracaoHCMConfig.Pessoas
{
    public class ControlePessoaVinculoHCMDep : IControlePessoaVinculoHCMDep
    {        
        public IEnumerable<IPessoasVinculoHCMDep> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad, string numDep)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IPessoasVinculoHCMDepService>();
                return provider.ObtenhaCorrespondencias(numEmp, tipCol, numCad, numDep);
            }
        }
    }
}
