/*
 * Groups HCM payment-process configurations into batches, prunes the batches to those with
 * manually chosen codes, and looks up the works linked to the manual pendings.
 * AgruparConfigProcessos returns a list of (codes, configs) pairs. FiltrarProcessosExecManual then
 * removes entries from that same list in place using CodCifManualList, so it must run after
 * grouping. ObterObrasSelecionadasProcesso is independent and queries through its own short-lived
 * unit of work.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {

        private List<(List<short>, List<IIntegracaoProcessoPagtoHCM>)> AgruparConfigProcessos(IEnumerable<IIntegracaoProcessoPagtoHCM> ConfigListaProcpag)
        {
            var listaAgrupar = ConfigListaProcpag.Where(x => x.AgruparProcesso_iph == 1);
            List<(List<short>, List<IIntegracaoProcessoPagtoHCM>)> result = new List<(List<short>, List<IIntegracaoProcessoPagtoHCM>)>();

            // Spreads 10 progress points over all configs, grouped or not: with 4 configs each
            // step is 2.5, so the third processed config reports (int)(2.5*3) = 7.
            double progressValue = 10.0 / ConfigListaProcpag.Count();

            int numProcesso = 0;
            foreach (var processoAgrupar in listaAgrupar)
            {
                numProcesso++;
                // A flagged config opens a new group when there are no groups yet, when it does
                // not allow combining, or when no grouped config has combining set to 1 and shares
                // its supplier, fiscal-document flag and species.
                if (
                    !result.Any() ||
                    processoAgrupar.AgruparComOutrosCIF_iph == 0 ||
                    !result.SelectMany(x => x.Item2).Any(
                        x => x.CodFornProcAgrupado_iph == processoAgrupar.CodFornProcAgrupado_iph &&
                             x.AgruparComOutrosCIF_iph == 1 &&
                             x.AgruparComOutrosCIF_iph == processoAgrupar.AgruparComOutrosCIF_iph &&
                             x.GerarDocFiscal_iph == processoAgrupar.GerarDocFiscal_iph &&

                            x.EspecieDoc_iph == processoAgrupar.EspecieDoc_iph)

                )
                {
                    result.Add((new List<short> { processoAgrupar.CodCifHCM_iph }, new List<IIntegracaoProcessoPagtoHCM> { processoAgrupar }));
                }
                else
                {
                    // The else branch is reached only when the condition above found a match, so
                    // First finds a group here. The tuple is a copy, but its lists are shared
                    // references, so the Adds below change the group stored in result.
                    var grupoAtual = result.First(x => x.Item2.Any(y => y.CodFornProcAgrupado_iph == processoAgrupar.CodFornProcAgrupado_iph &&
                        y.AgruparComOutrosCIF_iph == 1 &&
                        y.AgruparComOutrosCIF_iph == processoAgrupar.AgruparComOutrosCIF_iph &&
                        y.GerarDocFiscal_iph == processoAgrupar.GerarDocFiscal_iph &&

                        y.EspecieDoc_iph == processoAgrupar.EspecieDoc_iph));
                    grupoAtual.Item1.Add(processoAgrupar.CodCifHCM_iph);
                    grupoAtual.Item2.Add(processoAgrupar);

                    UAUPrompt.SetMessageProgress("Consultando dados...", (int)(progressValue * numProcesso), 0);
                }
            }

            // Each config not flagged for grouping gets its own group. It is skipped if a flagged
            // config has the same CodCifHCM_iph.
            foreach (var config in ConfigListaProcpag.Where(x => !listaAgrupar.Any(y => y.CodCifHCM_iph == x.CodCifHCM_iph)))
            {
                result.Add((new List<short> { config.CodCifHCM_iph }, new List<IIntegracaoProcessoPagtoHCM> { config }));
            }
            return result;
        }

        private void FiltrarProcessosExecManual(List<(List<short>, List<IIntegracaoProcessoPagtoHCM>)> procAgrupados)
        {
            // Keeps a group if any of its codes is in CodCifManualList. For example, the group {3,
            // 7} stays when the list holds 7.
            procAgrupados.RemoveAll(x =>
                             !x.Item1.Exists((matching) =>
                             {
                                 return CodCifManualList
                                     .Exists((criteria) =>
                                     {
                                         return criteria == matching;
                                     });
                             }));
        }

        private IEnumerable<string> ObterObrasSelecionadasProcesso()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IPendenciaFinanceiraHCMService>().ObtemObrasDasPendencias(idsPendenciaManual);
            }
        }
    }
}
