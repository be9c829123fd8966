/*
 * Declares the data-access contract for company-to-branch HCM mappings: listing per user, writing,
 * updating and deleting a mapping, duplicate and dependency checks, and company lookup.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IIntegracaoEmpresaFilialHCMService
    {
        IEnumerable<IIntegracaoEmpresaFilialHCM> Listar(string usuarioLogado);

        int DeleteIntegracaoEmpresaFilialHCM(int codigoDePara);

        void Gravar(IIntegracaoEmpresaFilialHCM objeto);

        void AtualizarItem(IIntegracaoEmpresaFilialHCM objeto);

        /// <summary>
        /// Checks an empresa and filial pair; itemId can be left out.
        /// </summary>
        bool ExisteItem(int empresa, int filial, int? itemId = null);

        bool VerificaSeExistePlanejamentoObra(int empresa);

        bool VerificaExistePendenciasDoItem(int Num_iefh);

        IIntegracaoEmpresaFilialHCM ObtenhaInstancia();

        /// <summary>
        /// Returns a single int for one company and branch, while
        /// ObtenhaIntegracaoEmpresaFilialHCMPorCodigo returns whole items for many codes.
        /// </summary>
        int GetIntegracaoEmpresaFilialHCM(int empresa, int filial);
        IEnumerable<IIntegracaoEmpresaFilialHCM> ObtenhaIntegracaoEmpresaFilialHCMPorCodigo(IEnumerable<int> codigoDoItem);
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false);
    }
}
