/*
 * Builds HCM payment-process records from pending financial items, and groups pending items into
 * candidate processes by CIF, company, site, due date and group id. AgruparProcesso sends each
 * pending-data wrapper through ObtenhaProcAgrupado, which handles the item either apportionment by
 * apportionment (rateio) or as a whole pendency. It then records errors and hands the accumulated
 * candidates to AgrupeProcessos. Later, PreparaEnvioProcesso walks one group's pendencies and
 * loads or creates a payment record for each. It checks that the supplier exists, fills bank
 * settings through ObterConfiguracaoPagamento, and writes the resulting emission and payment
 * values back onto the group. All of this reads the instance's financSrv, pendenciasFinanceiraHcm
 * and pendenciaFinanceiraHCMRateio.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Proxy;

// ReSharper disable UnusedVariable

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        #region Processos de integracao

        /// <summary>
        /// Returns one payment record for each pendency whose supplier resolves to an existing
        /// person. It also changes each pendency's Empresa and Titulo, and changes the group's
        /// TipoEmissao, FormaPag and TipoPag.
        /// </summary>
        private IEnumerable<IPendenciaFinanceiraHCMPagamento> PreparaEnvioProcesso(IEnumerable<IIntegracaoProcessoPagtoHCM> listaProcpag, string user, ProcessoAgrupadoCif itemGrupo)
        {
            // Preenchimentos dos processos
            var processos = new List<IPendenciaFinanceiraHCMPagamento>();

            var srv = FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>();
            // The control number is generated once per group, so every record in a grouped process
            // shares the same Grupo value. Ungrouped processes use 0 and consume no sequence
            // number.
            double numControl = itemGrupo.IsAgrupado ? srv.GeraNumControl("PROCESSOPAGTOHCM", 0) : 0;

            foreach (var pend in itemGrupo.Pendencias)
            {
                // Looks up by apportionment code when there is one, otherwise by pendency code,
                // and the flag says which kind of key is passed. An existing record is updated;
                // only when none is found is a new one created.
                var itemPaga = financSrv.BuscarPorPendencia(pend.CodRateio ?? pend.CodPendencia, pend.CodRateio.HasValue) ?? new PendenciaFinanceiraHCMPagamento();
                // First throws if the pendency is not loaded in pendenciasFinanceiraHcm, so the
                // cached list must already hold every pendency of the group.
                var pAtual = pendenciasFinanceiraHcm.First(x => x.Num_pfh == pend.CodPendencia);
                IPendenciaFinanceiraHCMRateio ratAtual = null;

                pend.Empresa = pAtual.EmpresaHCM_pfh;
                pend.Titulo = pAtual.NumTit_pfh;

                if (pend.CodRateio != null)
                {
                    // For an apportionment, the title comes from the rateio row and replaces the
                    // pendency title.
                    ratAtual = pendenciaFinanceiraHCMRateio.First(x => x.NumPfh_pfhr == pend.CodPendencia && x.Num_pfhr == pend.CodRateio);
                    pend.Titulo = ratAtual.NumTit_pfhr;
                }

                // The supplier is derived from the pendency plus the integration parameter with
                // the same CIF. First throws if no parameter matches that CIF.
                itemPaga.CodForn_pfhp = GetFornecedorProcesso(pAtual, listaProcpag.First(x => x.CodCifHCM_iph == pAtual.CodCif_pfh));

                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IPessoaService pessoaSvc = uow.NewService<IPessoaService>();

                    // When no person has the supplier code, the error is logged with the
                    // supplier-type label and the pendency is skipped before any field is set, so
                    // it is left out of the result.
                    if (pessoaSvc is object && pessoaSvc.ObtenhaPorCodigo(itemPaga.CodForn_pfhp) == null)
                    {
                        var lblTipoFornecedor = TiposFornecedores[(EnumTipoFornecedor) listaProcpag.First(x => x.CodCifHCM_iph == pAtual.CodCif_pfh).TipoFornecedor_iph];

                        GerarLogErroProcesso(pend.CodRateio ?? pend.CodPendencia, pend.CodRateio.HasValue, "Não foi possível gerar processo no UAU pois não foi encontrado pessoa com o código {0} obtido pelo tipo de fornecedor {1} conforme parametrizado em processo de pagamento HCM CIF = {2}.", itemPaga.CodForn_pfhp, lblTipoFornecedor, pAtual.CodCif_pfh);
                        continue;
                    }
                }

                itemPaga.EmpresaBanco_pfhp = itemGrupo.Empresa;
                itemPaga.EmpresaProc_pfhp = itemGrupo.Empresa;
                itemPaga.NumPfh_pfhp = pend.CodPendencia;
                itemPaga.ObraProc_pfhp = itemGrupo.Obra;

                // An apportionment record links through NumPfhr and has NumPfh cleared, so only
                // one of the two keys is set. Its site is the apportionment's cost center instead
                // of the group's site.
                if (pend.CodRateio != null)
                {
                    itemPaga.NumPfhr_pfhp = pend.CodRateio;
                    itemPaga.NumPfh_pfhp = null;
                    itemPaga.ObraProc_pfhp = ratAtual.CodCcu_pfhr;
                }

                // Chama serviço que retorna conta e tipo de pagamento
                var (tipoChq, formaPgto, tipoPgto, numBanco, contaBanco, convenio) = ObterConfiguracaoPagamento(srv, itemGrupo, pend, ratAtual, pAtual, itemPaga, user);

                // An empty emission type from the configuration falls back to electronic debit.
                itemPaga.TipoChq_pfhp = string.IsNullOrEmpty(tipoChq) ? "Débito Eletrônico" : tipoChq;
                itemPaga.NumeroBanco_pfhp = numBanco;
                itemPaga.ContaBanco_pfhp = contaBanco;
                itemPaga.ConvenioConta_pfhp = convenio;
                itemPaga.FormaPgto_pfhp = formaPgto;
                itemPaga.TipoPgto_pfhp = (byte) tipoPgto;

                // A payment type of zero is stored as null.
                if (itemPaga.TipoPgto_pfhp == (byte) 0)
                    itemPaga.TipoPgto_pfhp = null;

                #region Pagamento de encargos

                // For charge groups, the configured values are replaced according to what the bank
                // supports. GNRE support gives form "91" and type 22. Otherwise, Pix QR code
                // support gives form "47" and type 20. Otherwise the form is blank and the type is
                // null. The emission type is electronic debit in all three cases, and the
                // resulting values are copied to the group.
                if (itemGrupo.Encargo)
                {
                    using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        IPendenciaFinanceiraHCMService pendFinanceiroService = uow.NewService<IPendenciaFinanceiraHCMService>();
                        // The cast requires NumeroBanco_pfhp to hold a value at this point.
                        if (pendFinanceiroService.BancoSuportaGNRE((int) itemPaga.NumeroBanco_pfhp))
                        {
                            itemPaga.FormaPgto_pfhp = "91";
                            itemPaga.TipoPgto_pfhp = 22;
                            itemPaga.TipoChq_pfhp = "Débito Eletrônico";
                        }
                        else if (pendFinanceiroService.BancoSuportaPixQrCode((int) itemPaga.NumeroBanco_pfhp))
                        {
                            itemPaga.FormaPgto_pfhp = "47";
                            itemPaga.TipoPgto_pfhp = 20;
                            itemPaga.TipoChq_pfhp = "Débito Eletrônico";
                        }
                        else
                        {
                            itemPaga.FormaPgto_pfhp = string.Empty;
                            itemPaga.TipoPgto_pfhp = null;
                            itemPaga.TipoChq_pfhp = "Débito Eletrônico";
                        }
                    }

                    itemGrupo.TipoEmissao = itemPaga.TipoChq_pfhp;
                    itemGrupo.FormaPag = itemPaga.FormaPgto_pfhp;
                    itemGrupo.TipoPag = itemPaga.TipoPgto_pfhp.GetValueOrDefault();
                }

                #endregion

                if (itemGrupo.IsAgrupado)
                {
                    // A record takes the shared control number when it is new (Num 0) or has no
                    // nonzero group. An existing nonzero group is kept.
                    if (itemPaga.Num_pfhp == 0 || !itemPaga.Grupo_pfhp.HasValue || itemPaga.Grupo_pfhp.GetValueOrDefault() == 0)
                        itemPaga.Grupo_pfhp = (int) numControl;
                }

                if (itemPaga is object)
                    processos.Add(itemPaga);

                // Ungrouped groups are overwritten on every iteration, so the group ends up with
                // the last included pendency's values.
                if (!itemGrupo.IsAgrupado)
                {
                    itemGrupo.TipoEmissao = itemPaga.TipoChq_pfhp;
                    itemGrupo.FormaPag = itemPaga.FormaPgto_pfhp;
                    itemGrupo.TipoPag = itemPaga.TipoPgto_pfhp.GetValueOrDefault();
                }
            }

            return processos.Where(x => x is object);
        }

        /// <summary>
        /// Turns the proxy's ref-parameter call into a tuple. For an apportionment it passes the
        /// rateio's cost center and apportioned value; otherwise it passes the group's site and the
        /// title value. Outputs the proxy leaves untouched stay empty or zero. The .Value reads
        /// throw when the amount is null.
        /// </summary>
        private (string TipoChq, string FormaPgto, int TipoPgto, short Banco, string Conta, string Convenio) ObterConfiguracaoPagamento(IProcessoPagamentoProxy srv, ProcessoAgrupadoCif itemGrupo, PendenciaRat pend, IPendenciaFinanceiraHCMRateio ratAtual, IPendenciaFinanceiraHCM pAtual, IPendenciaFinanceiraHCMPagamento itemPaga, string user)
        {
            var tipoChq = string.Empty;
            var formaPgto = string.Empty;
            var tipoPgto = 0;
            short numBanco = 0;
            var contaBanco = string.Empty;
            var convenio = string.Empty;

            if (pend.CodRateio.HasValue)
                srv.RetornaConfigPgtoBanco(itemGrupo.Empresa, ratAtual.CodCcu_pfhr, user, (double)ratAtual.ValRat_pfhr.Value, itemPaga.CodForn_pfhp, ref tipoChq, ref formaPgto, ref tipoPgto, ref numBanco, ref contaBanco, ref convenio);
            else
                srv.RetornaConfigPgtoBanco(itemGrupo.Empresa, itemGrupo.Obra, user, (double)pAtual.ValTit_pfh.Value, itemPaga.CodForn_pfhp, ref tipoChq, ref formaPgto, ref tipoPgto, ref numBanco, ref contaBanco, ref convenio);

            return (tipoChq, formaPgto, tipoPgto, numBanco, contaBanco, convenio);
        }

        #endregion

        #region Metodo AgruparProcesso

        /// <summary>
        /// Método para agrupar processos por CIF/Empresa/Obra
        /// </summary>
        /// <param name="processoAgrupadoList">Lista de processo agrupado (saida).</param>
        /// <param name="acumulador">Lista de acumulação de processo agrupado (saida).</param>
        /// <param name="dadosPendenciaList">Lista com dados da pendencia.</param>
        /// <param name="processo">Dados do processo.</param>
        private void AgruparProcesso(ref List<ProcessoAgrupadoCif> processoAgrupadoList, List<ProcessoAgrupadoCif> acumulador, List<AgrupadorPendFinanceiraHcm> dadosPendenciaList, IEnumerable<IPendenciaFinanceiraHCMRateio> pendRat, IIntegracaoProcessoPagtoHCM processo)
        {
            // Candidates from every pending entry are appended to the accumulator, which is not
            // cleared here, before errors are recorded and the processes are merged.
            foreach (var item in dadosPendenciaList)
                acumulador.AddRange(ObtenhaProcAgrupado(item));

            RegistraErros(pendRat);

            AgrupeProcessos(ref processoAgrupadoList, acumulador, processo);
        }

        /// <summary>
        /// Método para adicionar ou acumular processos
        /// </summary>
        /// <param name="procCompletoList">Lista de processos, sendo essa referenciada pelo método AgruparProcesso.</param>
        /// <param name="itemAdicionar">Processos a ser adicionado ou acumulado na lista.</param>
        private static void AdicioneItemAcumular(ref List<ProcessoAgrupadoCif> procCompletoList, ProcessoAgrupadoCif itemAdicionar)
        {
            // An existing process matches when all of these hold: the new item's first CIF is
            // among its possible CIFs, the AgrupaCifs flag is the same, company and site are
            // equal, the first installments are due on the same calendar date, and IdGrupo is
            // either null on both or equal. For example, company 1, site "A", due on the 10th and
            // no group id matches another entry with those same values.
            var acumular = procCompletoList.Where(x => x.CifsPossiveis.Any(y => y == itemAdicionar.CifsPossiveis.First()) &&
                                                       x.AgrupaCifs == itemAdicionar.AgrupaCifs &&
                                                       x.Empresa == itemAdicionar.Empresa &&
                                                       x.Obra == itemAdicionar.Obra &&
                                                       x.Parcelas.First().Datavencimento.Date == itemAdicionar.Parcelas.First().Datavencimento.Date &&
            (x.IdGrupo == null && itemAdicionar.IdGrupo == null || x.IdGrupo == itemAdicionar.IdGrupo));

            if (acumular.Any())
            {
                // Single throws unless the item being added holds exactly one process item.
                var itemProcAtual = itemAdicionar.Itens.Single();

                var sameCodItem = acumular.Where(x => x.Itens.Exists(y => y.CodItem == itemProcAtual.CodItem));

                // With no match sharing the item code, the item merges into the first match. If a
                // match shares the code and at least one linked input (Insumo), it merges into the
                // first such match. Otherwise it becomes a separate process, so the same item code
                // with different inputs is never combined.
                if (!sameCodItem.Any())
                    acumular.First().Acumular(itemAdicionar);

                else if (sameCodItem.Any(x => x.Itens.Where(y => y.CodItem == itemProcAtual.CodItem).SelectMany(y => y.VinculosPL).Any(v => itemProcAtual.VinculosPL.Any(iv => iv.Insumo == v.Insumo))))
                    acumular.First(x => x.Itens.Where(y => y.CodItem == itemProcAtual.CodItem).SelectMany(y => y.VinculosPL).Any(v => itemProcAtual.VinculosPL.Any(iv => iv.Insumo == v.Insumo))).Acumular(itemAdicionar);

                else
                    procCompletoList.Add(itemAdicionar);
            }

            else
                procCompletoList.Add(itemAdicionar);
        }

        #endregion

        #region Rotina de Obtem Processo Agrupado

        /// <summary>
        /// Candidates for an entry with apportionments come from its rateios; otherwise a single
        /// candidate may come from the pendency itself.
        /// </summary>
        private List<ProcessoAgrupadoCif> ObtenhaProcAgrupado(AgrupadorPendFinanceiraHcm dadosPendencia)
        {
            var retorno = new List<ProcessoAgrupadoCif>();

            if (dadosPendencia.PossuiRateio)
                ProcessarRateio(dadosPendencia, retorno);
            else
                ProcessarPendencia(dadosPendencia, retorno);

            return retorno;
        }

        private void ProcessarRateio(AgrupadorPendFinanceiraHcm dadosPendencia, List<ProcessoAgrupadoCif> listaRetorno)
        {
            // NextRateio advances an internal cursor that GetRateio reads. EndLoopRateio runs
            // after the loop ends.
            while (dadosPendencia.NextRateio())
            {
                if (DadosValidosParaProcessamento(dadosPendencia.GetRateio().Num_pfhr, dadosPendencia, true))
                {
                    // Service processes (flag 1) produce a candidate only when a service code is
                    // found, and short-circuiting means the lookup runs only for them. Flag 0
                    // produces a candidate directly, and any other value produces none. Null
                    // results from CriarProcessoAgrupado are dropped.
                    if (dadosPendencia.Processo.ProcServico_iph == 1 && BuscarCodServico(dadosPendencia, true))
                    {
                        var item = CriarProcessoAgrupado(dadosPendencia, true);
                        if (item != null)
                            listaRetorno.Add(item);
                    }
                    else if (dadosPendencia.Processo.ProcServico_iph == 0)
                    {
                        var item = CriarProcessoAgrupado(dadosPendencia, true);
                        if (item != null)
                            listaRetorno.Add(item);
                    }
                }
            }

            dadosPendencia.EndLoopRateio();
        }

        private void ProcessarPendencia(AgrupadorPendFinanceiraHcm dadosPendencia, List<ProcessoAgrupadoCif> listaRetorno)
        {
            // Same rules as for apportionments, keyed by the pendency number.
            if (DadosValidosParaProcessamento(dadosPendencia.Pendencia.Num_pfh, dadosPendencia, false))
            {
                if (dadosPendencia.Processo.ProcServico_iph == 1 && BuscarCodServico(dadosPendencia, false))
                {
                    var item = CriarProcessoAgrupado(dadosPendencia, false);
                    if (item != null)
                        listaRetorno.Add(item);
                }
                else if (dadosPendencia.Processo.ProcServico_iph == 0)
                {
                    var item = CriarProcessoAgrupado(dadosPendencia, false);
                    if (item != null)
                        listaRetorno.Add(item);
                }
            }
        }

        /// <summary>
        /// Data is valid only when the number is a key in both the linked-input map and the current
        /// site-planning map.
        /// </summary>
        private bool DadosValidosParaProcessamento(int numPfhOrNumPfhr, AgrupadorPendFinanceiraHcm dadosPendencia, bool isRateio)
        {
            return dadosPendencia.CompInsumoVinculado.ContainsKey(numPfhOrNumPfhr) &&
                   dadosPendencia.PlanejamentoObraVigente.ContainsKey(numPfhOrNumPfhr);
        }

        #endregion
    }
}
