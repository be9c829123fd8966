/*
 * Exposes the pendência operations for deleting items, managing payment groups and rateios,
 * changing payment form and type, and generating integration processes. Most methods pass straight
 * through to the shared `dominio` field. The process-related methods instead create a new
 * `IUtilFinancHcmParaDadosProcIntegracao` from `FabricaServicos` on each call. Deletion and
 * payment changes first ask `dominio` for permission and skip the write when it refuses.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dominio.Seguranca.AppService.Interface;
using Talledex.UAU.Geral.AppService.Enumeradores;
using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface;
using Talledex.UAU.Geral.AppService.Interface.Comum;
using Talledex.UAU.Geral.AppService.Resources;
using Talledex.UAU.Helpers.Comum;
using Talledex.UAU.Helpers.Comum.Dictionarys;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.PendenciaFinanceira;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Linq;
using U = Talledex.UAU.Geral.AppService.Resources.Padroes.Literals;


namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira
{
    public partial class PendenciaFinanceiraService : ServicesBase, IPendenciaFinanceiraService
    {
        #region 31/03/2023 - RP4U - CONTA CORRENTES

        /// <summary>
        /// Returns false without deleting anything when `PossuiProcGerado` reports a generated
        /// process for the items; otherwise the result of `dominio.Excluir` is returned.
        /// </summary>
        public bool ExcluirLista(IEnumerable<int> itens)
        {
            if (dominio.PossuiProcGerado(itens, false))
                return false;

            return dominio.Excluir(itens);
        }

        public bool Excluir(int item)
        {
            // Wraps the single id in an array so it goes through the same guard and delete path as
            // `ExcluirLista`.
            if (dominio.PossuiProcGerado(new[] {item}, false))
                return false;

            return dominio.Excluir(new[] { item });
        }

        #endregion

        #region 22/05/23 - WEB

        public bool verificarSeCriouGrupoPend(IEnumerable<int> itens)
        {
            return dominio.verificarSeCriouGrupoPend(itens);
        }

        #endregion

        #region 25/05/23 - WEB
        public string GerarProcessos(IEnumerable<short> itensSelecionados, IEnumerable<int> idsPendencia, string usuario)
        {
            // No instance is cached, so each call gets a fresh helper from the factory; the
            // returned string is passed back unchanged.
            return FabricaServicos
                .CriarInstanciaObjeto<IUtilFinancHcmParaDadosProcIntegracao>()
                .ProcessarPendenciaHcmManual(itensSelecionados, idsPendencia, usuario);
        }

        public bool ValidaConfigWebService()
        {
            return FabricaServicos
                .CriarInstanciaObjeto<IUtilFinancHcmParaDadosProcIntegracao>()
                .ValidaConfigWebService();
        }

        #endregion

        #region 29/03/23 - WEB
        public bool VerificarSeAgruparPendencias(IEnumerable<short?> itensSelecionados, string usuario)
        {
            return FabricaServicos
                .CriarInstanciaObjeto<IUtilFinancHcmParaDadosProcIntegracao>()
                .VerificarSeAgruparPendencias(itensSelecionados, usuario);
        }

        #endregion

        #region 06/03/23 - WEB

        /// <summary>
        /// The `HashSet` removes duplicate group ids before they reach `dominio`; the returned int
        /// comes straight from it.
        /// </summary>
        public int RemoverGrupoPagamento(HashSet<int> listaGrupos)
        {
            return dominio.RemoverGrupoPagamento(listaGrupos);
        }

        public int RemoverPendenciaGrupo(List<int> idsPendencia)
        {
            return dominio.RemoverPendenciaGrupo(idsPendencia);
        }
        #endregion

        #region 16/02/23 - WEB

        public void AtualizarInfoPagamento(string numForma, string numTipo, int numPend, int? numRat = null, bool isAgrupado = false)
        {
            // The controller is created before the permission check, so it is built even when the
            // change is refused.
            IControlePendenciaFinanceiraHCMPagamento control = FabricaServicos.CriarInstanciaObjeto<IControlePendenciaFinanceiraHCMPagamento>();

            // `numRat` may be null (its default) and is forwarded unchanged to both the check and
            // the update.
            if (dominio.PodeAlterarTipoForma(numPend, numRat))
            {
                control.AlterarFormaTipo(numForma, numTipo, numPend, numRat, isAgrupado);
            }
            else
            {
                // On refusal the method only shows an error alert and returns normally, so callers
                // get no return value or exception telling them nothing was changed.
                UAUAlerta.SendAlerta("Não será possivel alterar tipo e forma de pagamento\r\nProcesso correspondente já foi enviado para o banco.", "Processo de pagamento", UAUMessageBoxButtons.OK, UAUMessageBoxIcon.Error);
            }
            
        }

        #endregion

        #region 23/01/2023 - EAU-3839 - Web

        public int RemoverRateioGrupo(List<int> idsRateios)
        {
            return dominio.RemoverRateioGrupo(idsRateios);
        }

        #endregion

        #region 30/09/2022 - WEB

        public bool ExisteItemProcessado(IEnumerable<int> enumerable)
        {
            // Calls the same check as the deletion guards, but passes true where they pass false.
            return dominio.PossuiProcGerado(enumerable, true);
        }

        #endregion

        #region 13/02/23 - WEB
        public List<T> ObtemPendConfirmadaGrupo<T>(int? grupo) where T : class, IPendenciasConfirmadasModel, new()
        {
            // A null, zero or negative group returns an empty list without querying; for example
            // `grupo = 0` yields no items.
            if (!grupo.HasValue || grupo <= 0)
                return new List<T>();

            // Each confirmed pendência is turned into a `T` by `ConvertToConfirmadas<T>`, and the
            // results are materialised into a new list.
            return dominio
                .ObterPendenciasConfirmadasGrupo(grupo)
                .Select(ConvertToConfirmadas<T>)
                .ToList();
        }
        #endregion
    }
}
