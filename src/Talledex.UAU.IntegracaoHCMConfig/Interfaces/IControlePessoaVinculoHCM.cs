/*
 * Returns IPessoasVinculoHCM records matching the given numEmp, tipCol and numCad strings.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces
{
    public interface IControlePessoaVinculoHCM
    {
        IEnumerable<IPessoasVinculoHCM> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad);
    }
}
