/*
 * Declares the data-access contract for HCM accounting integration items and their groups: listing
 * per user, saving or updating an item together with its groups, checking validity periods and
 * resolving reduced account numbers.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IIntegracaoContabilHCMService
    {
        IEnumerable<IIntegracaoContabilHCM> Listar(string usuario);

        /// <summary>
        /// An item and its groups are written together; Salvar returns an int and Atualizar a bool.
        /// </summary>
        int Salvar(IIntegracaoContabilHCM item, IEnumerable<IIntegracaoContabilHCMGrupo> itensGrupo);

        bool Atualizar(IIntegracaoContabilHCM item, IEnumerable<IIntegracaoContabilHCMGrupo> itensGrupo);

        IEnumerable<string> ListarAgrupamentosVigentes(int IdEmpresa, DateTime dataLanc);

        IEnumerable<IIntegracaoContabilHCMGrupo> ListarGruposDoItem(int numItem);

        void Excluir(int codItem);

        IIntegracaoContabilHCM ObtenhaInstancia();

        /// <summary>
        /// Takes the number of group instances wanted, which are filled and then passed with the
        /// item.
        /// </summary>
        IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaInstanciasGrupo(int quantidadeInstancias);

        /// <summary>
        /// dataFim may be null while dataInicio is required, and itemAtual is passed along with the
        /// company.
        /// </summary>
        bool ExisteConfigVigenteParaEmpresa(int codEmp, DateTime dataInicio, DateTime? dataFim, int itemAtual);

        string ListarHistoricoPadraoSql(int Tipo, string Codigo);

        bool PossuiConfiguracaoContaReduzidaSql(int idEmpresa, DateTime dataLancamento);

        /// <summary>
        /// Each tuple pairs a reduced account number with its full account text, for one company
        /// and year.
        /// </summary>
        IEnumerable<(int ContaReduzida, string ContaCompleta)> BuscaContaCompletaPorContaReduzidaSql(int idEmpresa, int anoLanc, int contaReduzida);
    }
}
