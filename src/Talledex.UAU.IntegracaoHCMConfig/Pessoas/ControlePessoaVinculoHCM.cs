/*
 * Looks up person-link records through IPessoasVinculoHCMService.ObtenhaCorrespondencias. numEmp,
 * tipCol and numCad are passed unchanged inside a unit of work opened for this call and disposed
 * on return. No transaction is begun.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;

namespace Talledex.UAU.IntegracaoHCMConfig.Pessoas
{
    public class ControlePessoaVinculoHCM : IControlePessoaVinculoHCM
    {
        public IEnumerable<IPessoasVinculoHCM> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IPessoasVinculoHCMService>();
                return provider.ObtenhaCorrespondencias(numEmp, tipCol, numCad);
            }
        }
    }
}
