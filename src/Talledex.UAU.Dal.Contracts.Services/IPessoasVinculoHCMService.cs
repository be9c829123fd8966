/*
 * Declares storage of IPessoasVinculoHCM links addressed by the strings numEmp, tipcol and numCad,
 * with no dependent number. The company listing takes numEmpHCM as an int. Delete and create
 * report their outcome as a bool.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPessoasVinculoHCMService
    {
        List<IPessoasVinculoHCM> ObtenhaListaPessoasVinculo(string numEmp, string tipcol, string numCad);
        List<IPessoasVinculoHCM> ObtenhaListaVinculosEmp(int numEmpHCM);
        bool DeleteListaVinculoPessoas(string numEmp, string tipcol, string numCad);
        bool CadastreVinculoPessoa(IPessoasVinculoHCM pessoasVinculoHCM);
        List<IPessoasVinculoHCM> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad);
    }
}
