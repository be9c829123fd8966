/*
 * Contract for company and branch pairs configured for HCM integration: listing (optionally by
 * user), create, update, delete, existence checks and company lookups.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoEmpresaFilialHCM
{
    public interface IControleIntegracaoEmpresaFilialHCM
    {
        IEnumerable<IIntegracaoEmpresaFilialHCM> Listar(string usuarioLogado = null);

        bool Excluir(int codigo);

        void Gravar(IIntegracaoEmpresaFilialHCM objeto);

        void Atualizar(IIntegracaoEmpresaFilialHCM objeto);

        /// <summary>
        /// itemId defaults to null, so callers may omit it.
        /// </summary>
        bool ExisteItem(int empresa, int filial, int? itemId = null);

        bool VerificaSeExistePlanejamentoObra(int empresa);

        bool VerificaExistePendenciasDoItem(int num_iefh);

        IIntegracaoEmpresaFilialHCM ObtenhaInstancia();

        int GetIntegracaoEmpresaFilialHCM(int empresa, int filial);

        /// <summary>
        /// buscarEmpresaAtiva defaults to false.
        /// </summary>
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario,bool buscarEmpresaAtiva = false);
    }
}
