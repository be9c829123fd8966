/*
 * Contract for accounting integration configuration items and their groupers. It covers creating,
 * listing, saving, updating and deleting items, and querying validity periods by company. It also
 * looks up standard history text and maps reduced accounts to full account codes.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoContabilHCM
{
    public interface IControleIntegracaoContabilHCM
    {
        IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaAgrupadores(int codItem);
        IIntegracaoContabilHCM ObtenhaInstancia();
        IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaInstanciasGrupo(int quantidadeInstancias = 1);
        IEnumerable<IIntegracaoContabilHCM> Listar(string usuario);
        /// <summary>
        /// Takes the chosen groupers together with the item and returns an int.
        /// </summary>
        int Salvar(IIntegracaoContabilHCM value, IEnumerable<IIntegracaoContabilHCMGrupo> agrupamentosSelecionados);
        void Exclua(int codItem);
        void Atualize(IIntegracaoContabilHCM value, IEnumerable<IIntegracaoContabilHCMGrupo> agrupamentosSelecionados);
        bool VigenciaExistenteNaEmpresa(short empresa_ich, DateTime dtInicio_ich, DateTime? dtFim_ich, int itemAtual);
        IEnumerable<string> ListarAgrupamentosVigentes(int IdEmpresa, DateTime dataLanc);
        string ListarHistoricoPadrao(int Tipo, string Codigo);
        bool PossuiConfiguracaoContaReduzida(int idEmpresa, DateTime dataLancamento);
        /// <summary>
        /// Returns pairs of year and account code for a given company, year and reduced account
        /// number.
        /// </summary>
        IEnumerable<(int anoLanc, string CodCta_Sap)> BuscaContaCompletaPorContaReduzida(int idEmpresa, int anoLanc, int contaReduzida);
    }
}
