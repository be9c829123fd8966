/*
 * Maps HCM accounting-integration models to data-layer entities and back, and hands persistence to
 * an IControleIntegracaoContabilHCM taken from FabricaServicos in the constructor. Salvar and
 * Alterar both go through ObtenhaParaPersistencia. It builds a header entity stamped with the
 * logged user and the current time, plus one group entity per selected grouping field, and then
 * passes both to the control's Salvar or Atualize. The listing methods turn entities back into
 * models through Activator. Grouping models take their description and order from the
 * TypeSafeAgrupdoresContabeis catalog, not from the stored description text.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoContabilHCM;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoEmpresaFilialHCM;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM {
    public class IntegracaoContabilHCMService : IIntegracaoContabilHCMService {


        private IControleIntegracaoContabilHCM controle;

        public IntegracaoContabilHCMService() {
            controle = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoContabilHCM>();
        }

        public void Alterar(IIntegracaoContabilHCMModel value, List<TypeSafeAgrupdoresContabeis> agrupamentosSelecionados, string usuarioLogado) {
            ObtenhaParaPersistencia(value, agrupamentosSelecionados, usuarioLogado, out IIntegracaoContabilHCM itemSalvar, out IEnumerable<IIntegracaoContabilHCMGrupo> listGrupos);
            controle.Atualize(itemSalvar, listGrupos);
        }

        public bool Excluir(IIntegracaoContabilHCMModel item) {
            // Returns true whatever happens; a failed delete only shows up as an exception thrown
            // by Exclua.
            controle.Exclua(item.Num_ich);
            return true;
        }

        public Int32 Salvar(IIntegracaoContabilHCMModel value, List<TypeSafeAgrupdoresContabeis> agrupamentosSelecionados, string usuarioLogado) {
            ObtenhaParaPersistencia(value, agrupamentosSelecionados, usuarioLogado, out IIntegracaoContabilHCM itemSalvar, out IEnumerable<IIntegracaoContabilHCMGrupo> listGrupos);
           return controle.Salvar(itemSalvar, listGrupos);
        }

        /// <summary>
        /// Shared by insert and update, so both stamp audit fields the same way; Num_ich is copied
        /// in both cases and the control decides what it means.
        /// </summary>
        private void ObtenhaParaPersistencia(IIntegracaoContabilHCMModel value, List<TypeSafeAgrupdoresContabeis> agrupamentosSelecionados, string usuarioLogado,
            out IIntegracaoContabilHCM itemSalvar, out IEnumerable<Talledex.UAU.Dal.Interfaces.Entity.IIntegracaoContabilHCMGrupo> listGrupos) {
            itemSalvar = controle.ObtenhaInstancia();
            itemSalvar.Num_ich = value.Num_ich;
            itemSalvar.UsrAlteracao_ich = usuarioLogado;
            itemSalvar.DtAlteracao_ich = DateTime.Now;
            itemSalvar.DtInicio_ich = value.DtInicio_ich;
            // A default DateTime in the model means "no end date" and is stored as null;
            // ObtenhaModel turns null back into default(DateTime), so the round trip keeps the
            // empty end date.
            itemSalvar.DtFim_ich = value.DtFim_ich == default(DateTime) ? (DateTime?)null : value.DtFim_ich;
            itemSalvar.Empresa_ich = value.Empresa_ich;
            itemSalvar.ContaReduzida_ich = value.ContaReduzida_ich;

            // The control supplies as many group instances as there are selections. The loop pairs
            // them by position with the array copy, so with selections [NUMEMP, CODFIL] the first
            // instance gets NUMEMP and the second CODFIL. It relies on the control returning
            // exactly Count instances.
            listGrupos = controle.ObtenhaInstanciasGrupo(agrupamentosSelecionados.Count);
            var list = agrupamentosSelecionados.ToArray();
            var count = 0;
            foreach (var item in listGrupos) {
                item.Campo_ichg = list[count].ValorCampo;
                item.DescrCampo_ichg = list[count].DescricaoCampo;
                // DateTime.Now is read again for every group, so group timestamps can differ
                // slightly from the header's.
                item.DtAlteracao_ichg = DateTime.Now;
                item.UsrAlteracao_ichg = usuarioLogado;
                count++;
            }
        }

        public List<T> Listar<T>(string usuario) where T : class, IIntegracaoContabilHCMModel {
            return controle.Listar(usuario).Select(x => ObtenhaModel<T>(x)).ToList();
        }

        public List<T> ListarAgrupadores<T>(Int32 codItem) where T : class, IIntegracaoContabilHcmGrupoModel {
            var list= new List<T>();
            foreach (var entity in controle.ObtenhaAgrupadores(codItem)) {
                T model = ObtenhaModelGrupo<T>(entity);
                list.Add(model);
            }
            // Sorting uses Ordem, filled from the catalog's GridOrder. For example, stored NUMCAD
            // (8) and NUMEMP (1) come out NUMEMP first.
            return list.OrderBy(x=>x.Ordem).ToList();
        }

        private T ObtenhaModelGrupo<T>(IIntegracaoContabilHCMGrupo entity = null) where T : class, IIntegracaoContabilHcmGrupoModel {
            T model = Activator.CreateInstance<T>();
            if (entity == null) {
                return (T)model;
            }
            model.Num_ichg = entity.Num_ichg;
            model.NumIch_ichg = entity.NumIch_ichg;
            model.Campo_ichg = entity.Campo_ichg;
            // Each ObtenhaPorValor call rebuilds the whole catalog list, so these two lines look
            // the field up twice; a code absent from the catalog makes the lookup return null.
            model.DescrCampo_ichg = TypeSafeAgrupdoresContabeis.ObtenhaPorValor(entity.Campo_ichg).DescricaoCampo;
            model.Ordem = TypeSafeAgrupdoresContabeis.ObtenhaPorValor(entity.Campo_ichg).GridOrder;
            model.DtAlteracao_ichg = entity.DtAlteracao_ichg;
            model.UsrAlteracao_ichg = entity.UsrAlteracao_ichg;
            return (T)model;
        }

        /// <summary>
        /// A null entity yields a freshly created, unfilled model.
        /// </summary>
        private T ObtenhaModel<T>(IIntegracaoContabilHCM entity = null) where T : class, IIntegracaoContabilHCMModel {
            T model = Activator.CreateInstance<T>();
            if (entity == null) {
                return (T)model;
            }
            model.Num_ich = entity.Num_ich;
            model.UsrAlteracao_ich = entity.UsrAlteracao_ich;
            model.Empresa_ich = entity.Empresa_ich;
            model.DescrEmpresa_ich = entity.DescrEmpresa_ich;
            model.DtInicio_ich = entity.DtInicio_ich;
            model.DtFim_ich = entity.DtFim_ich.HasValue ? entity.DtFim_ich.Value : default(DateTime);
            model.DtAlteracao_ich = entity.DtAlteracao_ich;
            model.ContaReduzida_ich = entity.ContaReduzida_ich;
            return (T)model;
        }

        public List<(int codigo,string descricao)> ListarEmpresas(string usuario) {
            // Uses a separate company/branch control created per call and projects each company
            // into a (codigo, descricao) tuple; false is passed as the second argument, the same
            // default the company/branch service uses for buscarEmpresaAtiva.
            return FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoEmpresaFilialHCM>().BuscarEmpresas(usuario,false).Select(x => (codigo: x.Codigo_emp, descricao: x.Desc_emp)).ToList();
        }

        public bool VigenciaExistenteNaEmpresa(short empresa_ich, DateTime dtInicio_ich, DateTime? dtFim_ich, int itemAtual) {
           return  controle.VigenciaExistenteNaEmpresa(empresa_ich,dtInicio_ich,dtFim_ich,itemAtual);
        }
    }
}
