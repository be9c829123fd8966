/*
 * For each CIF group with its payment process settings, loads financial pendencies and their
 * apportionments (rateios) through a new SQL unit of work, filters them, and appends them to
 * class-level accumulators before grouping them into the aggregated process list. Once every group
 * is loaded, ProcessarPagamentos prepares the payments for each aggregated item and writes all
 * accepted payments in one call. Only the items that passed are then finalized. The progress bar
 * moves from 10 to 50 percent while loading and from 50 to 100 percent while paying, and the
 * aggregated list is shared across all groups.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.TeldeLin.HCM.Classes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : Interfaces.IUtilFinancHcmParaDadosProcIntegracao
    {
        #region Métodos privados

        /// <summary>
        /// processoAgrupadoList is passed by ref and grows across all groups. pendsFinancGrupo and
        /// pendRatGrupo hold pendencies that must be left out. Each group's procpag list must be
        /// non-empty, because its first element is read.
        /// </summary>
        private void ProcessarAgrupamentos(List<(List<short> grupoCifs, List<IIntegracaoProcessoPagtoHCM> procpag)> procAgrupados, IEnumerable<string> obrasSelecionadas, ref List<Classes.ProcessoAgrupadoCif> processoAgrupadoList, List<IPendenciaFinanceiraHCM> pendsFinancGrupo, List<IPendenciaFinanceiraHCMRateio> pendRatGrupo, IEnumerable<IIntegracaoProcessoPagtoHCM> listaProcpag, string user)
        {
            //Define o progressBar de forma que sempre tenha 10% livre para realizar a consulta fora do for a seguir
            double passoPorcentagem = 40d / procAgrupados.Count;
            int grupoCorrente = 0;

            foreach (var grupo in procAgrupados)
            {
                grupoCorrente++;
                List<IPendenciaFinanceiraHCM> pendsFinanc;
                List<IPendenciaFinanceiraHCMRateio> pendsRat;
                // The first process setting of the group alone decides which filtering branch
                // runs.
                IIntegracaoProcessoPagtoHCM procPag = grupo.procpag[0];
                List<Classes.ProcessoAgrupadoCif> procAgrup = new List<Classes.ProcessoAgrupadoCif>();
                using (var unitOfWorkObterPendenciaFinanceirHcm = Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    Dal.Contracts.Services.IPendenciaFinanceiraHCMService financHcmService = unitOfWorkObterPendenciaFinanceirHcm.NewService<Dal.Contracts.Services.IPendenciaFinanceiraHCMService>();
                    // Applies to a manual run with a setting that does not group processes. Here
                    // pendencies are excluded only by number, with no filter on cost center or due
                    // date.
                    if (procPag.AgruparProcesso_iph == 0 && InstanciaExecucaoManual)
                    {
                        pendsFinanc = financHcmService.ObtenhaPendManual(idsPendenciaManual, grupo.grupoCifs).ToList();
                        pendsRat = financHcmService.ObtenhaPendRateioManual(idsPendenciaManual, grupo.grupoCifs).ToList();
                        pendsFinanc = pendsFinanc.Where(pf => !pendsFinancGrupo.Exists(pfg => pfg.Num_pfh == pf.Num_pfh)).ToList();
                        pendsRat = pendsRat.Where(pr => !pendRatGrupo.Any(prg => prg.Num_pfhr == pr.Num_pfhr)).ToList();
                        // Overwritten on every group, so after the loop it holds only the parent
                        // pendency numbers of the last group's rateios.
                        codPendenciasFinanceiraComRateio = pendsRat.Select(x => x.NumPfh_pfhr).Distinct().ToList();
                        // Parent pendencies referenced by a rateio but present neither in the
                        // accumulator nor in this batch, so that each rateio keeps its parent. The
                        // query is deferred and reads pendsFinanc and pendenciasFinanceiraHcm when
                        // enumerated.
                        var codPendNaoProc = codPendenciasFinanceiraComRateio.Where(x => !pendenciasFinanceiraHcm.Any(y => y.Num_pfh == x) && !pendsFinanc.Any(b => b.Num_pfh == x));
                        pendsFinanc.AddRange(financHcmService.ObtenhaPendInListFinanceiraNaoProcessadas(codPendNaoProc));
                        // Updates the shared accumulators, which later groups check against in
                        // their own codPendNaoProc query.
                        pendenciasFinanceiraHcm.AddRange(pendsFinanc);
                        pendenciaFinanceiraHCMRateio.AddRange(pendsRat);
                    }
                    else
                    {
                        if (InstanciaExecucaoManual)
                        {
                            pendsFinanc = financHcmService.ObtenhaPendManual(idsPendenciaManual, grupo.grupoCifs).ToList();
                            pendsRat = financHcmService.ObtenhaPendRateioManual(idsPendenciaManual, grupo.grupoCifs).ToList();
                            // Keeps only pendencies whose cost center is one of the selected
                            // obras.
                            pendsFinanc.RemoveAll(pf => !obrasSelecionadas.Any(os => os == pf.CodCcu_pfh));
                            pendsRat.RemoveAll(pf => !obrasSelecionadas.Any(os => os == pf.CodCcu_pfhr));
                            // These are the pendencies explicitly picked by id. The next two lines
                            // keep every pendency and rateio that shares a VncTit value with a
                            // picked one.
                            var itensSelecionados = pendsFinanc.Where(x => idsPendenciaManual.Any(y => y == x.Num_pfh));
                            pendsFinanc.RemoveAll(x => !itensSelecionados.Any(y => y.VncTit_pfh == x.VncTit_pfh));
                            pendsRat.RemoveAll(x => !itensSelecionados.Any(y => y.VncTit_pfh == x.VncTit_pfhr));
                            // Removes a pendency only if it has a non-null group and an entry
                            // matches both its number and its group. Rateios are removed on a
                            // matching group alone.
                            pendsFinanc.RemoveAll(pf => pf.Grupo_pfhp != null && pendsFinancGrupo.Exists(pfg => (pfg.Num_pfh == pf.Num_pfh && pfg.Grupo_pfhp == pf.Grupo_pfhp)));
                            pendsRat.RemoveAll(pr => pr.Grupo_pfhp != null && pendRatGrupo.Any(prg => prg.Grupo_pfhp == pr.Grupo_pfhp));
                        }
                        else
                        {
                            pendsFinanc = financHcmService.ObtenhaPendFinanceiraGrupo(grupo.grupoCifs).ToList();
                            pendsRat = financHcmService.ObtenhaPendRateioGrupo(grupo.grupoCifs).ToList();
                            // Logs when both lists are empty, with the CIFs joined as "1, 2".
                            // Processing still continues with the empty lists.
                            if (pendsFinanc == null || !pendsFinanc.Any())
                            {
                                if (pendsRat == null || !pendsRat.Any())
                                    GerarLogErroProcesso(0, false, "Não há pendências a processar para a configuração de processo referente aos CIFs: ({0})", string.Join(", ", grupo.grupoCifs));
                            }
                            pendsFinanc.RemoveAll(pf => pendsFinancGrupo.Exists(pfg => pfg.Num_pfh == pf.Num_pfh));
                            pendsRat.RemoveAll(pr => pendRatGrupo.Any(prg => prg.Num_pfhr == pr.Num_pfhr));
                        }
                        codPendenciasFinanceiraComRateio = pendsRat.Select(x => x.NumPfh_pfhr).Distinct().ToList();
                        var codPendNaoProc = pendsRat.Select(x => x.NumPfh_pfhr).Distinct().Where(x => !pendenciasFinanceiraHcm.Any(y => y.Num_pfh == x) && !pendsFinanc.Any(b => b.Num_pfh == x));
                        pendsFinanc.AddRange(financHcmService.ObtenhaPendInListFinanceiraNaoProcessadas(codPendNaoProc));
                        pendenciasFinanceiraHcm.AddRange(pendsFinanc);
                        pendenciaFinanceiraHCMRateio.AddRange(pendsRat);
                    }
                }

                // Builds the groupers from this batch. AgruparProcesso receives a fresh procAgrup
                // list per CIF group.
                TrateGruposExecucao(out List<Classes.AgrupadorPendFinanceiraHcm> grupos, pendsFinanc, pendsRat);
                AgruparProcesso(ref processoAgrupadoList, procAgrup, grupos, pendsRat, procPag);
                // Each group advances by 40 / group count. With 4 groups the bar shows 20, 30, 40
                // and then 50.
                UAUPrompt.SetMessageProgress("Consultando dados...", 10 + (int)(passoPorcentagem * grupoCorrente), 0);
            }
            ProcessarPagamentos(processoAgrupadoList, listaProcpag, user);
        }

        private void ProcessarPagamentos(List<Classes.ProcessoAgrupadoCif> processoAgrupadoList, IEnumerable<IIntegracaoProcessoPagtoHCM> listaProcpag, string user)
        {
            // Each item advances the bar twice, once while preparing and once while finalizing.
            // With 5 items each step is 5, so preparation ends at 75 and finalization at 100 when
            // no item is dropped.
            double passoPorcentagem = 50d / (processoAgrupadoList.Count * 2);
            int multiplicadorPasso = 0;

            List<IPendenciaFinanceiraHCMPagamento> listaExecutar = new List<IPendenciaFinanceiraHCMPagamento>();
            List<Classes.ProcessoAgrupadoCif> listaRemover = new List<ProcessoAgrupadoCif>();
            processoAgrupadoList.ForEach(itemGrupo =>
            {
                try
                {
                    UAUPrompt.SetMessageProgress("Obtendo informações de pagamento...", 50 + (int)(passoPorcentagem * ++multiplicadorPasso), 0);
                    var pagamentos = PreparaEnvioProcesso(listaProcpag, user, itemGrupo);

                    // An item whose prepared payments are null or do not match its pendency count
                    // is dropped whole. None of its payments reach listaExecutar, so partial
                    // payments are never written.
                    if (pagamentos == null || pagamentos.Count() != itemGrupo.Pendencias.Count())
                    {
                        if (!listaRemover.Contains(itemGrupo))
                        {
                            listaRemover.Add(itemGrupo);
                        }
                        // Leaves only the lambda, so the next item is still processed.
                        return;
                    }

                    listaExecutar.AddRange(pagamentos);
                }
                catch (Exception exc)
                {
                    // Logs each pendency of the failed item. The rateio code and a true flag are
                    // used when present; otherwise the pendency code is used. An inner exception
                    // message is appended on a new tabbed line.
                    foreach (var item in itemGrupo.Pendencias)
                        GerarLogErroProcesso(item.CodRateio != null ? item.CodRateio.Value : item.CodPendencia, item.CodRateio != null, "Erro ao obter informações de pagamento: " + exc.Message + (string.IsNullOrWhiteSpace(exc.InnerException?.Message) ? string.Empty : "\r\n\t" + exc.InnerException.Message));
                    RegistraErros(pendenciaFinanceiraHCMRateio);
                    if (!listaRemover.Contains(itemGrupo))
                    {
                        listaRemover.Add(itemGrupo);
                    }
                }
            });

            //Grava todos os pagamentos de uma vez para acelerar o processo     
            RegistraErros(pendenciaFinanceiraHCMRateio);
            try
            {
                // One write covers every accepted item, and null entries are skipped.
                financSrv.GravarPagamentos(listaExecutar.Where(x => x != null).ToList());
            }
            catch (Exception exc)
            {
                // A write failure is logged for every pendency of every item, including items
                // already dropped. The return then skips finalization for all items.
                foreach (var item in processoAgrupadoList.SelectMany(x => x.Pendencias))
                    GerarLogErroProcesso(item.CodRateio != null ? item.CodRateio.Value : item.CodPendencia, item.CodRateio != null, "Erro ao gravar informações de pagamento: " + exc.Message + (string.IsNullOrWhiteSpace(exc.InnerException?.Message) ? string.Empty : "\r\n\t" + exc.InnerException.Message));
                RegistraErros(pendenciaFinanceiraHCMRateio);
                return;
            }

            // Only items not dropped are finalized. Dropped items leave their steps unused, so the
            // bar can stop short of 100.
            foreach (var itemGrupo in processoAgrupadoList.Where(x => !listaRemover.Contains(x)))
            {
                UAUPrompt.SetMessageProgress("Gerando processos de pagamento...", 50 + (int)(passoPorcentagem * ++multiplicadorPasso), 0);
                // erroLog is a shared field passed by ref and may be updated for each item.
                FinalizeProcessamentoTitulo(ref erroLog, itemGrupo, user);
            }
        }
        #endregion
    }
}
