/*
 * Contract for fetching a user's companies, optionally restricted by the flag to active ones.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.EmprestimoFolha.Interfaces.Servicos
{
    public interface IControleEmpresas
    {
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false);
    }
}
