/*
 * Declares company lookups: a user's companies, with buscarEmpresaAtiva defaulting to false, or
 * one company by a string code.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IEmpresaPopUpService
    {
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false);
        IEmpresas BuscarEmpresa(string empresa);
    }
}
