/*
 * Looks up the companies for a user, optionally only active ones, by opening a new SQL unit of
 * work for each call and delegating to the company/branch integration service it provides.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.EmprestimoFolha.Interfaces.Servicos;

namespace Talledex.UAU.EmprestimoFolha
{
    internal class ControleEmpresas : IControleEmpresas
    {
        public IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false)
        {
            using (var work = Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
                return work.NewService<IIntegracaoEmpresaFilialHCMService>().BuscarEmpresas(usuario, buscarEmpresaAtiva);
        }
    }
}
