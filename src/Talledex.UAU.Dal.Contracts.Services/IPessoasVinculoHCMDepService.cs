/*
 * Declares storage of IPessoasVinculoHCMDep links, each addressed by the string key numEmp,
 * tipCol, numCad and numDep. Delete and the correspondence lookup share that four-string key. The
 * company listing instead takes numEmp as an int and returns IDtoPessoasVinculoHCMDep DTOs.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPessoasVinculoHCMDepService
    {
        List<IPessoasVinculoHCMDep> ObtenhaListaPessoasVinculoDep(int numPvh, string numDep);
        void ExcluaVinculo(string numEmp, string tipCol, string numCad, string numDep);
        bool CadastreVinculoPessoa(IPessoasVinculoHCMDep pessoasVinculoHCM);
        List<IPessoasVinculoHCMDep> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad, string numDep);
        List<IDtoPessoasVinculoHCMDep> ObtenhaListaVinculosEmp(int numEmp);
    }
}
