/*
 * Manages the links between UAU companies and HCM company/branch pairs through an
 * IControleIntegracaoEmpresaFilialHCM created in the constructor, and starts HCM synchronization
 * runs. ObtenhaDto turns a model into a data-layer entity and ObtenhaModel does the reverse. Save
 * and update first copy the model and then overwrite its audit user and time before calling the
 * control. The three Sincronize methods build a synchronizer for the given company codes through
 * FabricaServicos and run it through ExecuteSincronismoComHistorico, which always reports the
 * outcome to the synchronizer's Finalize.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoEmpresaFilialHCM;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM {
    public class IntegracaoEmpresaFilialHCMService : ServicesBase, IIntegracaoEmpresaFilialHCMService {
        #region Atributos
        private IControleIntegracaoEmpresaFilialHCM controle;
        #endregion

        public IntegracaoEmpresaFilialHCMService() {
            controle = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoEmpresaFilialHCM>();

        }
        public List<T> BuscarIntegracaoEmpresaFilialHCM<T>(string usuarioLogado) where T : class, IIntegracaoEmpresaFilialHCMModel {
            var items = new List<T>();
            var entities=controle.Listar(usuarioLogado);
            // A null or empty result from the control yields an empty list, so callers never
            // receive null.
            if (entities!=null&& entities.Any()) {
                items.AddRange(entities.Select(x=>ObtenhaModel<T>(x)));
            }
            return items;
        }

        public void AlterarIntegracaoEmpresaFilialHCM(IIntegracaoEmpresaFilialHCMModel value,string usuarioLogado) {
        // ObtenhaDto copies the model's own alteration user and date, and DefinaItensAtualizacao
        // then overwrites them. Caller-supplied audit values therefore never reach Atualizar; the
        // same order is used in SalvarIntegracaoEmpresaFilialHCM.
        Talledex.UAU.Dal.Interfaces.Entity.IIntegracaoEmpresaFilialHCM item = ObtenhaDto(value);
            DefinaItensAtualizacao(ref item,usuarioLogado);
            controle.Atualizar(item);
        }

        public void SalvarIntegracaoEmpresaFilialHCM(IIntegracaoEmpresaFilialHCMModel value,string usuarioLogado) {
            Talledex.UAU.Dal.Interfaces.Entity.IIntegracaoEmpresaFilialHCM item = ObtenhaDto(value);
            DefinaItensAtualizacao(ref item, usuarioLogado);
            controle.Gravar(item);
        }

        public bool ExcluirConfiguracao(IIntegracaoEmpresaFilialHCMModel item) {
            return controle.Excluir(item.Num_iefh);
        }

        /// <summary>
        /// itemId is passed on with the company and branch so the control can tell an existing
        /// record apart; null is the default for new records.
        /// </summary>
        public bool VerificaSeExisteIntegracaoEmpresaFilialHCM(int idEmpresa, int filial, int? itemId = null) {
            return controle.ExisteItem(idEmpresa, filial,itemId);
        }

        public int GetIntegracaoEmpresaEmpresaFilialHCM(int idEmpresa, int filial) {
            return controle.GetIntegracaoEmpresaFilialHCM(idEmpresa, filial);
        }

        public bool VerificaSeExistePlanejamentoObra(int idEmpresa) {
            return controle.VerificaSeExistePlanejamentoObra(idEmpresa);
        }

        public bool VerificaExistePendenciasDoItem(int num_iefh) {
           return controle.VerificaExistePendenciasDoItem(num_iefh);
        }

        /// <summary>
        /// Sets the logged user and the local current time, the only audit values that reach the
        /// control on save or update.
        /// </summary>
        private void DefinaItensAtualizacao(ref IIntegracaoEmpresaFilialHCM item, string usuarioLogado) {
            item.UsrAlteracao_iefh = usuarioLogado;
            item.DtAlteracao_iefh = DateTime.Now;
        }

        private IIntegracaoEmpresaFilialHCM ObtenhaDto(IIntegracaoEmpresaFilialHCMModel entity = null) {
            var model = controle.ObtenhaInstancia();
            if (entity == null) {
                return model;
            }
            model.Num_iefh = entity.Num_iefh;
            // A model without a company is stored as 0. Reading back through ObtenhaModel then
            // gives IdEmpresa 0 rather than null, so null and 0 cannot be told apart after a round
            // trip.
            model.Empresa_iefh = entity.IdEmpresa.HasValue ? entity.IdEmpresa.Value : 0;
            model.DescricaoEmpresa = entity.DescricaoEmpresa;
            model.EmpresaHCM_iefh = entity.EmpresaHCM_iefh;
            model.FilialHCM_iefh = entity.FilialHCM_iefh;
            model.DtAlteracao_iefh = entity.DtAlteracao_iefh;
            model.UsrAlteracao_iefh = entity.UsrAlteracao_iefh;
            return model;
        }

        private T ObtenhaModel<T>(IIntegracaoEmpresaFilialHCM entity = null) where T : class, IIntegracaoEmpresaFilialHCMModel {
            var model= Activator.CreateInstance<T>();
            if (entity == null) {
                return (T)model;
            }
            model.Num_iefh = entity.Num_iefh;
            model.IdEmpresa = entity.Empresa_iefh;
            model.DescricaoEmpresa = entity.DescricaoEmpresa;
            model.EmpresaHCM_iefh = entity.EmpresaHCM_iefh;
            model.FilialHCM_iefh = entity.FilialHCM_iefh;
            model.DtAlteracao_iefh = entity.DtAlteracao_iefh;
            model.UsrAlteracao_iefh = entity.UsrAlteracao_iefh;
            return (T) model;
        }

        public List<T> BuscarEmpresas<T>(string usuarioLogado, bool buscarEmpresaAtiva=false) where T : class, IEmpresasFilialModel {
            var entity = controle.BuscarEmpresas(usuarioLogado, buscarEmpresaAtiva).ToList();
            // No companies found returns a new empty list instead of projecting nothing.
            if (entity.Count<1) {
                return new List<T>();
            }
            return entity.Select(x => {
                T model = Activator.CreateInstance<T>();
                model.Codigo_emp = x.Codigo_emp;
                model.Desc_emp = x.Desc_emp;
                return model;
            }).ToList();
        }

        public void SincronizePessoas(IEnumerable<short> enumerable, string usuario) {
            // The company codes are handed to the factory as the constructor argument of the
            // synchronizer, so each run is limited to the codes the caller passes.
            var sincronizador = FabricaServicos.CriarInstanciaObjeto<ISincronizacaoPessoas>(enumerable);
            ExecuteSincronismoComHistorico(usuario, sincronizador);
        }

        public void SincronizeContabil(IEnumerable<short> enumerable, string usuario) {
            var sincronizador = FabricaServicos.CriarInstanciaObjeto<ISincronizacaoContabeis>(enumerable);
            ExecuteSincronismoComHistorico(usuario, sincronizador);
        }

        public void SincronizeFinanceiro(IEnumerable<short> enumerable, string usuario) {
            var sincronizador = FabricaServicos.CriarInstanciaObjeto<ISincronizacaoFinanceira>(enumerable);
            ExecuteSincronismoComHistorico(usuario, sincronizador);
        }

        /// <summary>
        /// On success Finalize receives null; on failure it receives the exception, which is not
        /// rethrown, so callers of the Sincronize methods never see it. An exception thrown by
        /// Finalize(null) is caught too, so Finalize then runs a second time with that exception.
        /// An exception thrown from Finalize(ex) itself does propagate.
        /// </summary>
        private static void ExecuteSincronismoComHistorico(string usuario, ISincronizadorHCM sincronizador) {
            try {
                sincronizador.Sincronizar(usuario);
                sincronizador.Finalize(null);
            }
            catch (Exception ex) {
                sincronizador.Finalize(ex);
            }
        }
    }
}
