/*
 * Checks and assembles the data needed to turn an HCM financial pending record into a UAU payment
 * process. It finds the record's company/branch mapping and confirms that its construction sites
 * exist in that company. It loads the planned input composition for the record, or for each of its
 * apportionment lines. It then resolves the supplier person from the payment-process configuration
 * and appends an AgrupadorPendFinanceiraHcm to the caller's list. Every failure is logged through
 * GerarLogErroProcesso under the record or line number, and is signalled either by an out flag, by
 * a missing dictionary key or by nothing being appended. Shared instance state includes the caches
 * DicInsumoPlanejado and ObraNaEmpresa, the apportionment collections pendenciaFinanceiraHCMRateio
 * and codPendenciasFinanceiraComRateio, and the person correspondence services.
 */
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Classes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM
{
    /// <summary>
    /// Classe que obtém os dados do processamento dos registros do HCM
    /// </summary>
    public partial class UtilFinancHcmParaDadosProcIntegracao :
        Interfaces.IUtilFinancHcmParaDadosProcIntegracao
    {
        #region CheckPoint Method
        /// <summary>
        /// Obtenha as informações de planejamento consultando o rateio conforme parametrizado em integração HCM x UAU
        /// </summary>
        /// <param name="servicePlanObr"></param>
        /// <param name="x"></param>
        /// <param name="deParaAtual"></param>
        /// <param name="planejamentoObra"></param>
        /// <param name="continuar"></param>
        /// <returns></returns>
        private IDictionary<int, IEnumerable<ICompIns>> ObtenhaEValideCompins(
            IPlanejamentoDeObraService servicePlanObr,
            IPendenciaFinanceiraHCM x,
            IIntegracaoEmpresaFilialHCM deParaAtual,
            IDictionary<int, (IInsumosVinculoHCM, DateTime)> planejamentoObra,
            out bool continuar)
        {
            // Failures on individual apportionment lines are reported only through the log and by
            // that line's key being absent from the result. continuar is set to true only in the
            // single-record branch below.
            continuar = false;
            var list = new Dictionary<int, IEnumerable<ICompIns>>();
            // A record with apportionment lines is validated line by line, keyed by each Num_pfhr.
            // A record without them is validated once, keyed by Num_pfh. planejamentoObra must
            // hold an entry for every such number, or its indexer throws KeyNotFoundException.
            if (pendenciaFinanceiraHCMRateio.Exists(w => w.NumPfh_pfhr == x.Num_pfh))
            {
                foreach (var item in pendenciaFinanceiraHCMRateio.Where(w => w.NumPfh_pfhr == x.Num_pfh))
                {
                    // A line number already in the result is not looked up again. A line that
                    // failed earlier is not in the result, so it is checked and logged again.
                    if (!list.ContainsKey(item.Num_pfhr))
                    {
                        var codiIn = planejamentoObra[item.Num_pfhr].Item1.CodInsPL_ivh;
                        var codCcu = item.CodCcu_pfhr;
                        var empresa = deParaAtual.Empresa_iefh;
                        var dtBusca = planejamentoObra[item.Num_pfhr].Item2;

                        IEnumerable<ICompIns> compIns;
                        // The cache key combines input code, site, company and reference date. For
                        // example, two lines with the same input, site and date share one service
                        // call even though their line numbers differ.
                        var key = (codiIn, codCcu, empresa, dtBusca);
                        if (DicInsumoPlanejado.ContainsKey(key))
                        {
                            compIns = DicInsumoPlanejado[key];
                        }
                        else
                        {
                            // The service takes its arguments in a different order from the key:
                            // company, site, input code, then date.
                            compIns = servicePlanObr.ObtenhaInsumoDoPlanejamento(key.empresa, key.Item2, key.Item1, key.dtBusca);
                            // The cache stores a materialised list, so later lookups with the same
                            // key reuse it without calling the service.
                            DicInsumoPlanejado.Add(key, compIns.ToList());
                        }
                        // An empty composition means the input has no open planning for that month
                        // at that site. The line is logged and skipped, and the reference date is
                        // shown as month and year only.
                        if (!compIns.Any())
                        {
                            GerarLogErroProcesso(
                                item.Num_pfhr,
                                true,
                                "Não foi possível gerar processo no UAU pois o insumo {0} não possui planejamento ativo em aberto para a referencia {1} na obra {2} da empresa {3}.",
                                planejamentoObra[item.Num_pfhr].Item1.CodInsPL_ivh,
                                planejamentoObra[item.Num_pfhr].Item2.ToString("MM/yyyy"),
                                item.CodCcu_pfhr,
                                deParaAtual.Empresa_iefh);
                            continue;
                        }
                        // An input with TipoInsumo 1 (quantity control, per the message) must
                        // match exactly one planning. Two items where one has TipoInsumo 1 are
                        // rejected, while two items of other types are accepted.
                        if (compIns.Any(a => a.TipoInsumo == 1) && compIns.Count() > 1)
                        {
                            GerarLogErroProcesso(
                                item.Num_pfhr,
                                true,
                                "Não foi possível gerar processo no UAU pois o insumo {0} para a referencia {1} na obra {2} da empresa {3} possuí tipo controle QUANTIDADE e foi encontrado em mais que 1 planejamento no mês (considera-se também contrato do tipo indireto).",
                                planejamentoObra[item.Num_pfhr].Item1.CodInsPL_ivh,
                                planejamentoObra[item.Num_pfhr].Item2.ToString("MM/yyyy"),
                                item.CodCcu_pfhr,
                                deParaAtual.Empresa_iefh);
                            continue;
                        }
                        continuar = false;
                        list.Add(item.Num_pfhr, compIns);
                    }
                }
            }
            else
            {
                IEnumerable<ICompIns> compIns;
                // Builds the same cache key, but from the record's own site and the
                // planejamentoObra entry for Num_pfh.
                var key = (planejamentoObra[x.Num_pfh].Item1.CodInsPL_ivh, x.CodCcu_pfh, deParaAtual.Empresa_iefh, planejamentoObra[x.Num_pfh].Item2);
                if (DicInsumoPlanejado.ContainsKey(key))
                {
                    compIns = DicInsumoPlanejado[key];
                }
                else
                {
                    compIns = servicePlanObr.ObtenhaInsumoDoPlanejamento(key.Item3, key.Item2, key.Item1, key.Item4);
                    DicInsumoPlanejado.Add(key, compIns.ToList());
                }
                // Here a failure sets continuar to true and returns the still-empty dictionary, so
                // the caller can drop the whole record.
                if (!compIns.Any())
                {
                    GerarLogErroProcesso(
x.Num_pfh,
false,
"Não foi possível gerar processo no UAU pois o insumo {0} não possui planejamento ativo em aberto para a referencia {1} na obra {2} da empresa {3}.",
planejamentoObra[x.Num_pfh].Item1.CodInsPL_ivh,
planejamentoObra[x.Num_pfh].Item2.ToString("MM/yyyy"),
x.CodCcu_pfh,
deParaAtual.Empresa_iefh);
                    continuar = true;
                    return list;
                }
                if (compIns.Any(a => a.TipoInsumo == 1) && compIns.Count() > 1)
                {
                    GerarLogErroProcesso(
x.Num_pfh,
false,
"Não foi possível gerar processo no UAU pois o insumo {0} para a referencia {1} na obra {2} da empresa {3} possuí tipo controle QUANTIDADE e foi encontrado em mais que 1 planejamento no mês (considera-se também contrato do tipo indireto).",
planejamentoObra[x.Num_pfh].Item1.CodInsPL_ivh,
planejamentoObra[x.Num_pfh].Item2.ToString("MM/yyyy"),
x.CodCcu_pfh,
deParaAtual.Empresa_iefh);
                    continuar = true;
                    return list;
                }
                continuar = false;
                // The single composition is stored under the record number, matching the keys used
                // for apportionment lines.
                list.Add(x.Num_pfh, compIns);
            }
            return list;
        }

        /// <summary>
        /// Obtenha fornecedor de acordo com o tipo de fornecedor parametrizado na integração HCM x UAU
        /// </summary>
        /// <param name="dadosPendenciaList"></param>
        /// <param name="servPessoas"></param>
        /// <param name="x"></param>
        /// <param name="deParaAtual"></param>
        /// <param name="planejamentoObra"></param>
        /// <param name="compins"></param>
        /// <param name="servParamProcessosPag"></param>
        private void ObtenhaEValideFornecedorPorProcPagamento(
            List<AgrupadorPendFinanceiraHcm> dadosPendenciaList,
            IPessoaService servPessoas,
            IPendenciaFinanceiraHCM x,
            IIntegracaoEmpresaFilialHCM deParaAtual,
            IDictionary<int, (IInsumosVinculoHCM, DateTime)> planejamentoObra,
            IDictionary<int, IEnumerable<ICompIns>> compins,
            IProcessoPagamentoService servParamProcessosPag)
        {
            #region Obtenha a parametrização do processo de pagamento
            var codFornecProc = 0;
            var servProcPagto = servParamProcessosPag;
            // The configuration is looked up by the record's CIF. Value throws
            // InvalidOperationException when the record has no CIF.
            var paramsProcesso = servProcPagto.ObtemConfiguracaoPorCif(x.CodCif_pfh.Value);

            // Without a configuration the record is logged and never added to dadosPendenciaList.
            // Because this method returns nothing, the caller sees the outcome only through that
            // list.
            if (paramsProcesso == null)
            {
                GerarLogErroProcesso(
                    x.Num_pfh,
                    false,
                    "Não foi possível gerar processo no UAU pois não foi encontrado parametrização de processo de pagamento para o CIF {0}.", x.CodCif_pfh.Value);
                return;
            }

            // pessoaUnica is false only when the supplier type is 0, and only then is the employee
            // correspondence check below run.
            var pessoaUnica = paramsProcesso.TipoFornecedor_iph != 0;
            #endregion


            #region Obtenha Fornecedor por Processo
            // Grouped processes (AgruparProcesso_iph 1) use the fixed grouped supplier code, or 0
            // if it is unset. Otherwise the code is resolved from the supplier type.
            if (paramsProcesso.AgruparProcesso_iph == 1)
            {
                codFornecProc = paramsProcesso.CodFornProcAgrupado_iph.GetValueOrDefault();
            }
            else
            {
                codFornecProc = GetFornecedorProcesso(x, paramsProcesso);
            }

            // The person is looked up even when the code is 0. The following check needs both a
            // non-zero code and a found person.
            var pessoa = servPessoas.ObtenhaPorCodigo(codFornecProc);
            #endregion

            #region Valida se pessoa do HCM realize busca de correspondência
            if (codFornecProc != 0 && pessoa != null)
            {
                #region Valida origem pessoa do HCM
                if (!pessoaUnica)
                {
                    int codPess = 0;
                    // A non-zero dependent code selects the dependent correspondence service,
                    // keyed by HCM company, collaborator type, registration and dependent.
                    // Otherwise the employee service is used without the dependent.
                    if (x.CodDep_pfh.HasValue && x.CodDep_pfh != 0)
                    {
                        var items =
                            this.pessoaDepSrv.ObtenhaCorrespondencias(
                                x.EmpresaHCM_pfh.ToString(),
                                x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                                x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null,
                                x.CodDep_pfh.ToString());
                        {
                            var item = items.FirstOrDefault();
                            if (item != null)
                            {
                                codPess = item.CodPes_pvhd;
                            }
                        }
                    }
                    else
                    {
                        var item =
                            this.pessoaSrv.ObtenhaCorrespondencias(
                                x.EmpresaHCM_pfh.ToString(),
                                x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                                x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null).FirstOrDefault();
                        if (item != null)
                        {
                            codPess = item.CodPes_pvh;
                        }
                    }

                    // When no UAU person corresponds to the collaborator, the record is logged and
                    // not added, even though a supplier person was already found.
                    if (codPess == 0)
                    {
                        GerarLogErroProcesso(
                            x.Num_pfh,
                            false,
                            "Não foi possível encontrar pessoa no UAU correspondente ao colaborador (NUMEMP = {0}, TIPCOL = {1}, NUMCAD = {2}) do HCM.",
                            x.EmpresaHCM_pfh.ToString(),
                            x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                            x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null
                            );
                        return;
                    }
                }
                #endregion

                #region Verifica se utiliza rateio ou não
                // rateios stays null for records that are not listed as having apportionment.
                IPendenciaFinanceiraHCMRateio[] rateios = null;

                //verifica se pedência possui rateio
                if (this.codPendenciasFinanceiraComRateio.Exists(y => y == x.Num_pfh))
                {
                    //atribui rateios para o objeto AgrupadorPendFinanceiraHcm
                    rateios = this.pendenciaFinanceiraHCMRateio.Where(y => x.Num_pfh == y.NumPfh_pfhr).ToArray();
                }

                //objeto a ser adicionado na lista
                var objAddDic = new AgrupadorPendFinanceiraHcm(
                        x,
                        deParaAtual,
                        planejamentoObra.ToDictionary(y => y.Key, y => y.Value.Item1),
                        compins,
                        paramsProcesso,
                        pessoa,
                        rateios);

                // The aggregator receives planejamentoObra reduced to its link entries, with the
                // dates dropped, along with the compositions, the configuration, the person and
                // the apportionment lines (or null).
                dadosPendenciaList.Add(objAddDic);


                #endregion


            }
            #endregion
            else if (!pessoaUnica && (EnumTipoFornecedor)paramsProcesso.TipoFornecedor_iph == EnumTipoFornecedor.EMPREGADO_TERCEIRO_DEPENDENTE && codFornecProc == 0)
            {
                // This branch is reached when the code is 0 or no person was found. It applies
                // only when both type conditions hold and the code is 0, and it reports a missing
                // employee correspondence instead of a missing supplier.
                GerarLogErroProcesso(
                          x.Num_pfh,
                          false,
                          "Não foi possível encontrar pessoa no UAU correspondente ao colaborador (NUMEMP = {0}, TIPCOL = {1}, NUMCAD = {2}) do HCM.",
                          x.EmpresaHCM_pfh.ToString(),
                          x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                          x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null
                          );
                return;
            }
            else
            {
                // This branch covers every remaining failure, including a non-zero code with no
                // person. The TiposFornecedores indexer throws KeyNotFoundException if the
                // configured type has no entry.
                var tipFornec = TiposFornecedores[(EnumTipoFornecedor)paramsProcesso.TipoFornecedor_iph];
                GerarLogErroProcesso(
                    x.Num_pfh,
                    false,
                    "Não foi possível gerar processo no UAU pois não foi encontrado pessoa com o código {0} obtido pelo tipo de fornecedor {1} conforme parametrizado em processo de pagamento HCM CIF = {2}.",
                    codFornecProc,
                    tipFornec,
                    paramsProcesso.CodCifHCM_iph);
            }
        }

        /// <summary>
        /// Obter o fornecedor por processo conforme parametrizado na integração HCM x UAU
        /// </summary>
        /// <param name="x"></param>
        /// <param name="paramsProcesso"></param>
        /// <returns></returns>
        private int GetFornecedorProcesso( IPendenciaFinanceiraHCM x, IIntegracaoProcessoPagtoHCM paramsProcesso)
        {
            // The method returns 0 when no rule yields a code: a prefixed type without a non-zero
            // CodForn_iph, any other type, or no correspondence found.
            int codFornecProc = 0;
            // For example, FORNECEDOR_PREFIXADO with CodForn_iph null or 0 matches none of the
            // branches and returns 0.
            if ((EnumTipoFornecedor)paramsProcesso.TipoFornecedor_iph == EnumTipoFornecedor.FORNECEDOR_PREFIXADO && paramsProcesso.CodForn_iph != null && paramsProcesso.CodForn_iph != 0)
                    codFornecProc = paramsProcesso.CodForn_iph.Value;
            else if((EnumTipoFornecedor)paramsProcesso.TipoFornecedor_iph == EnumTipoFornecedor.FORNECEDOR_HCM)
            {
                // FORNECEDOR_HCM takes the supplier code straight from the HCM record, without
                // checking it.
                codFornecProc = x.CodFor_pfh;
            }
            else if ((EnumTipoFornecedor)paramsProcesso.TipoFornecedor_iph == EnumTipoFornecedor.EMPREGADO_TERCEIRO_DEPENDENTE)
            {
                // This is the same dependent-versus-employee choice as in the caller. The first
                // correspondence's person code is used, with ?? giving 0 when there is none.
                if (x.CodDep_pfh != null && x.CodDep_pfh != 0)
                {
                    codFornecProc =
                        this.pessoaDepSrv.ObtenhaCorrespondencias(
                            x.EmpresaHCM_pfh.ToString(),
                            x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                            x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null,
                            x.CodDep_pfh.ToString()).FirstOrDefault()?.CodPes_pvhd ?? 0;

                }
                else
                    codFornecProc =
                        this.pessoaSrv.ObtenhaCorrespondencias(
                            x.EmpresaHCM_pfh.ToString(),
                            x.TipCol_pfh.HasValue ? x.TipCol_pfh.ToString() : null,
                            x.NumCad_pfh.HasValue ? x.NumCad_pfh.ToString() : null).FirstOrDefault()?.CodPes_pvh ?? 0;
            }

            return codFornecProc;
        }

        /// <summary>
        /// Obtenha a empresa correspondente encontrada na integração
        /// </summary>
        /// <param name="listDeparaFilial"></param>
        /// <param name="servicePlanObr"></param>
        /// <param name="x"></param>
        /// <param name="continuar"></param>
        /// <param name="_rateios"></param>
        /// <returns></returns>
        private IIntegracaoEmpresaFilialHCM ValideEObtenhaEmpresaFilial(IEnumerable<IIntegracaoEmpresaFilialHCM> listDeparaFilial, IPlanejamentoDeObraService servicePlanObr, IPendenciaFinanceiraHCM x, out bool continuar, IList<IPendenciaFinanceiraHCMRateio> _rateios = null)
        {
            #region validate dictionary empresa filial com obra adicionando dados
            // Messages are collected so that every problem found for one record is logged before
            // continuar is set.
            var avisosListErros = new List<string>();

            // The mapping is matched by Num_iefh against the record's NumIefh_pfh, and the first
            // match wins.
            var deParaAtual = listDeparaFilial.FirstOrDefault(t => t.Num_iefh == x.NumIefh_pfh);
            // Without a mapping the method logs, sets continuar to true and returns null. Callers
            // must not use the result in that case.
            if (deParaAtual == null)
            {
                avisosListErros.Add("Não foi encontrado de/para para a pendência referente ao título \"" + x.NumTit_pfh + "\" na obra \"" + x.CodCcu_pfh + "\".");
                continuar = true;

                // gera log de erro aqui
                foreach (var msgerro in avisosListErros)
                {
                    GerarLogErroProcesso(x.Num_pfh, false, msgerro);
                }
                return null;
            }
            // The cache key is the company cast to short plus the site. BuscarEmpresaComObra
            // therefore runs once per pair for as long as this instance keeps ObraNaEmpresa.
            var key = ((short)deParaAtual.Empresa_iefh, x.CodCcu_pfh);
            if (!this.ObraNaEmpresa.ContainsKey(key))
            {
                this.ObraNaEmpresa.Add(key, servicePlanObr.BuscarEmpresaComObra(key.Item1, key.Item2));
            }
            // A site missing from the company only adds a warning, so the apportionment sites
            // below are still checked and all problems are reported together.
            if (!this.ObraNaEmpresa[key])
            {
                avisosListErros.Add($"Pendência financeira HCM correspondente ao título {x.NumTit_pfh} utiliza obra {x.CodCcu_pfh} não encontrada no UAU. As informações vinculadas não serão sincronizadas.");
            }
            #endregion
            #region Outros Rateios
            // This check runs only when apportionment lines are passed in. They are filtered to
            // this record and reduced to distinct sites before a single service call.
            if (_rateios != null)
            {
                var obrasRateio = _rateios.Where(y => y.NumPfh_pfhr == x.Num_pfh).Select(y => y.CodCcu_pfhr)
                    .Distinct();
                var obrasIndividual = servicePlanObr.BuscarObraForaDaBase(
                    (short)deParaAtual.Empresa_iefh,
                    obrasRateio);

                // A non-empty string from BuscarObraForaDaBase lists the sites that were not
                // found, and it is embedded verbatim in the warning.
                if (!string.IsNullOrEmpty(obrasIndividual))
                {
                    avisosListErros.Add(
                        $"Pendência financeira HCM correspondente ao título {x.NumTit_pfh} possui obra(s) não encontrada(s) no UAU nas empresas parametrizadas ({obrasIndividual}). As informações vinculadas não serão sincronizadas.");
                }
            }
            #endregion
            // Any warning sets continuar to true, but the mapping is still returned non-null,
            // unlike when no mapping was found.
            if (avisosListErros.Any())
            {
                // gera log de erro aqui
                foreach (var msgerro in avisosListErros)
                {
                    GerarLogErroProcesso(x.Num_pfh, false, msgerro);
                }
                continuar = true;
            }
            else
            {
                continuar = false;
            }

            return deParaAtual;
        }
        #endregion CheckPoint Method
    }
}
