/*
 * Declares write operations for three entity kinds, ITabCBS, ITabIBSMunicipal and ITabIBSEstadual,
 * chosen by overload on the argument type. It also declares read-only queries for a combined DTO
 * view and for city and UF lists.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface ITabCBSIBSService
    {
        #region INSERIR/EXCLUIR
        /// <summary>
        /// Inserts take a whole List, but updates and deletes take a single item, so changing
        /// several existing rows means one call per item.
        /// </summary>
        void Inserir(List<ITabCBS> itens);
        void Inserir(List<ITabIBSMunicipal> itens);
        void Inserir(List<ITabIBSEstadual> itens);
        void Atualizar(ITabCBS item);
        void Atualizar(ITabIBSMunicipal item);
        void Atualizar(ITabIBSEstadual item);
        void Excluir(ITabCBS item);
        void Excluir(ITabIBSMunicipal item);
        void Excluir(ITabIBSEstadual item);
        #endregion

        #region CONSULTA DE ALÍQUOTAS CADASTRADAS
        IEnumerable<ITabCBSIBSDto> ConsultarAliquotasCadastradas();
        #endregion

        #region CONSULTA DE CIDADES E ESTADOS
        IEnumerable<ICidades> BuscarCidades();
        IEnumerable<ICadastroUF> BuscarUfs();
        #endregion
    }
}
