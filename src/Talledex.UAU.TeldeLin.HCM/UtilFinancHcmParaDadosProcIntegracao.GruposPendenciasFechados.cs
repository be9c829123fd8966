/*
 * Builds grouped payment processes for closed groups of HCM financial pendings, and logs errors
 * for them. ProcessarGruposPendenciasFechados first picks the groups to handle. In manual runs
 * these come from the requested pending ids; in other runs the service supplies the groups without
 * a process. It then loads each group's pendings and apportionments and merges them into the
 * instance lists pendenciasFinanceiraHcm and pendenciaFinanceiraHCMRateio. Each matching process
 * configuration is then passed to TrateGruposExecucao and AgruparProcesso. AgrupeProcessos uses a
 * configuration's flags to decide whether accumulated entries are appended as they are, merged
 * into compatible entries or appended one by one.
 */
namespace Talledex.UAU.TeldeLin.HCM
{
    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.EmpresaExecucao;
    using Talledex.UAU.TeldeLin.HCM.Classes;
    using Talledex.UAU.TeldeLin.HCM.Interfaces;
    using System.Collections.Generic;
    using System.Linq;

    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        /// <summary>
        /// Reads the payment process configurations through a new unit of work, which is disposed
        /// when the method returns.
        /// </summary>
        private IEnumerable<IIntegracaoProcessoPagtoHCM> ObterConfigProcessosPagamento()
        {
            using (var uaUnit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uaUnit.NewService<IProcessoPagamentoService>().BuscarProcessosPagamento();
            }
        }

        /// <summary>
        /// When manual pending ids exist, logs the message against each of them, then records
        /// errors for the apportionments held in pendenciaFinanceiraHCMRateio.
        /// </summary>
        private void RegistrarErroProcesso(string mensagem)
        {
            if (idsPendenciaManual != null)
            {
                foreach (var id in idsPendenciaManual)
                {
                    GerarLogErroProcesso(id, false, mensagem);
                }
            }

            RegistraErros(this.pendenciaFinanceiraHCMRateio);
        }

        /// <summary>
        /// Returns the grouped processes and the pendings and apportionments collected for the
        /// groups. It also appends to pendenciasFinanceiraHcm and pendenciaFinanceiraHCMRateio and
        /// reassigns codPendenciasFinanceiraComRateio.
        /// </summary>
        private (List<ProcessoAgrupadoCif>, List<IPendenciaFinanceiraHCM>, List<IPendenciaFinanceiraHCMRateio>) ProcessarGruposPendenciasFechados(IEnumerable<IIntegracaoProcessoPagtoHCM> listaProcpag)
        {
            List<ProcessoAgrupadoCif> processoAgrupadoList = new List<ProcessoAgrupadoCif>();
            List<IPendenciaFinanceiraHCM> pendsFinancGrupo = new List<IPendenciaFinanceiraHCM>();
            List<IPendenciaFinanceiraHCMRateio> pendRatGrupo = new List<IPendenciaFinanceiraHCMRateio>();

            IEnumerable<int> idsGruposManuals;

            using (var uaUnit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var pendenciaFinanceiraHcmService = uaUnit.NewService<IPendenciaFinanceiraHCMService>();

                // In manual runs the result lists start with the pendings and apportionments of
                // the requested ids; in other runs they start empty and only the group loop fills
                // them.
                if (InstanciaExecucaoManual)
                {
                    pendsFinancGrupo = pendenciaFinanceiraHcmService.ObtenhaPendManualGrupo(this.idsPendenciaManual).ToList();
                    pendRatGrupo = pendenciaFinanceiraHcmService.ObtenhaPendRateioManualGrupo(this.idsPendenciaManual).ToList();
                }

                // Union removes duplicates, so group 5 found on both a pending and an
                // apportionment is handled once.
                idsGruposManuals = InstanciaExecucaoManual ?
                                      pendsFinancGrupo.Select(x => x.Grupo_pfhp.Value).Union(pendRatGrupo.Select(x => x.Grupo_pfhp.Value)).ToList()
                                      : pendenciaFinanceiraHcmService.ObtemGruposSemProcesso();
            }

            // This second unit of work serves every group query in the loop.
            using (var uaUnit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                foreach (var idGrupo in idsGruposManuals)
                {
                    var pendenciaFinanceiraHcmService = uaUnit.NewService<IPendenciaFinanceiraHCMService>();

                    var pendenciaFinanceiraGrupoList = pendenciaFinanceiraHcmService.ObtenhaPendManualSomenteGrupo(idGrupo).ToList();

                    var pendenciaRateioGrupoList = pendenciaFinanceiraHcmService.ObtenhaPendRateioManualSomenteGrupo(idGrupo).ToList();

                    // Adds only numbers not yet in the result list. For example, pending 12
                    // already loaded from the manual ids is skipped when its group loads it again.
                    pendsFinancGrupo.AddRange(pendenciaFinanceiraGrupoList.Where(x => !pendsFinancGrupo.Any(y => y.Num_pfh == x.Num_pfh)));
                    pendRatGrupo.AddRange(pendenciaRateioGrupoList.Where(x => !pendRatGrupo.Any(y => y.Num_pfhr == x.Num_pfhr)));

                    // Reassigned for every group, so after the loop it holds only the last group's
                    // pending numbers that have apportionments.
                    codPendenciasFinanceiraComRateio = pendenciaRateioGrupoList.Select(x => x.NumPfh_pfhr).Distinct().ToList();

                    // Pending numbers that this group's apportionments refer to but that are in
                    // neither the instance list nor the group list. The query is lazy and runs
                    // when the service call below receives it, before the group list grows.
                    var numeroPendsmaisRateio = pendenciaRateioGrupoList.Select(x => x.NumPfh_pfhr)
                                                                        .Distinct()
                                                                        .Where(x => !this.pendenciasFinanceiraHcm.Any(y => y.Num_pfh == x) &&
                                                                               !pendenciaFinanceiraGrupoList.Any(b => b.Num_pfh == x));

                    // The extra pendings join the group list, so their CIFs also count when
                    // configurations are matched.
                    pendenciaFinanceiraGrupoList.AddRange(pendenciaFinanceiraHcmService.ObtenhaPendInListFinanceiraNaoProcessadas(numeroPendsmaisRateio));

                    this.pendenciasFinanceiraHcm.AddRange(pendenciaFinanceiraGrupoList);

                    // The instance list keeps only apportionments tagged with this group.
                    this.pendenciaFinanceiraHCMRateio.AddRange(pendenciaRateioGrupoList.Where(x => x.Grupo_pfhp == idGrupo));

                    // Only configurations whose CIF appears on at least one pending of the group
                    // are processed.
                    foreach (var processoConfigAtual in listaProcpag.Where(pr => pendenciaFinanceiraGrupoList.Exists(prg => prg.CodCif_pfh == pr.CodCifHCM_iph))
                                             .ToList())
                    {
                        // Each configuration gets a new accumulator, passed to AgruparProcesso
                        // together with processoAgrupadoList by ref.
                        var acumulador = new List<ProcessoAgrupadoCif>();

                        // Both inputs are filtered to the configuration's CIF, so CIF 3 receives
                        // only pendings and apportionments with CIF 3.
                        TrateGruposExecucao(out List<AgrupadorPendFinanceiraHcm> itensPendenciaGrupoExecucao,
                                            pendenciaFinanceiraGrupoList.Where(x => x.CodCif_pfh == processoConfigAtual.CodCifHCM_iph)
                                                                         .ToList(),
                                            pendenciaRateioGrupoList.Where(x => x.CodCif_pfhr == processoConfigAtual.CodCifHCM_iph)
                                                                    .ToList());

                        AgruparProcesso(ref processoAgrupadoList,
                                        acumulador,
                                        itensPendenciaGrupoExecucao,
                                        pendenciaRateioGrupoList,
                                        processoConfigAtual);
                    }

                    // Marks every entry in the list as belonging to a closed group, including
                    // entries from earlier groups.
                    processoAgrupadoList.ForEach(x => x.GrupoFechado = true);
                }
            }

            return (processoAgrupadoList, pendsFinancGrupo, pendRatGrupo);
        }

        /// <summary>
        /// Merges accumulated entries into processoAgrupadoList according to the process flags. If
        /// AgruparProcesso_iph is not Nao and ProcServico_iph is not Nao, no branch runs and the
        /// list stays unchanged.
        /// </summary>
        private static void AgrupeProcessos(ref List<ProcessoAgrupadoCif> processoAgrupadoList,
                                            List<ProcessoAgrupadoCif> acumulador,
                                            IIntegracaoProcessoPagtoHCM processo)
        {
            // Grouping is off, so all accumulated entries are appended unchanged.
            if (processo.AgruparProcesso_iph == (int)EnumSimNao.Nao)
            {
                processoAgrupadoList.AddRange(acumulador);
            }
            else if (processo.AgruparComOutrosCIF_iph == 1 &&
                     processo.ProcServico_iph == (int)EnumSimNao.Nao)
            {
                foreach (var itemAdicionar in acumulador)
                {
                    // Only an entry's first item decides the match, and an entry without items is
                    // added on its own.
                    var itemAtual = itemAdicionar.Itens?.FirstOrDefault();

                    if (itemAtual == null)
                    {
                        AdicioneItemAcumular(ref processoAgrupadoList, itemAdicionar);
                        continue;
                    }

                    // A candidate row must allow CIF grouping together with the entry and share
                    // its supplier, note flag, document species, document day (time ignored),
                    // group, company and obra. The query is lazy, so each Any and First below
                    // evaluates it again.
                    var rows = processoAgrupadoList.Where(x => x.AgrupaCifs == true &&
                                                            itemAdicionar.AgrupaCifs == true &&
                                                            x.CodigoFornecedor == itemAdicionar.CodigoFornecedor &&
                                                            x.GeraNotaFiscal == itemAdicionar.GeraNotaFiscal &&
                                                            x.EspecieDocFiscal == itemAdicionar.EspecieDocFiscal &&
                                                            x.DataDocFiscal.Date == itemAdicionar.DataDocFiscal.Date &&
                                                            x.IdGrupo == itemAdicionar.IdGrupo &&
                                                            x.Empresa == itemAdicionar.Empresa &&
                                                            x.Obra == itemAdicionar.Obra);

                    if (rows.Any() == false)
                    {
                        AdicioneItemAcumular(ref processoAgrupadoList, itemAdicionar);
                    }
                    else
                    {
                        #region Caso 1

                        // Case 1 picks the first candidate that holds the same item code with at
                        // least one shared insumo, or that lacks the item code entirely. For
                        // example, item 7 with insumo 40 merges into a row with item 7 and insumo
                        // 40, or into a row without item 7.
                        if (rows.Any(x => x.Itens.Exists(y => y.CodItem == itemAtual.CodItem &&
                                                             y.VinculosPL.Any(v => itemAtual.VinculosPL.Any(iv => iv.Insumo == v.Insumo)))) ||
                                     rows.Any(x => x.Itens.Exists(y => y.CodItem == itemAtual.CodItem) == false))
                        {
                            rows.First(x => x.Itens.Exists(y => y.CodItem == itemAtual.CodItem &&
                                                             y.VinculosPL.Any(v => itemAtual.VinculosPL.Any(iv => iv.Insumo == v.Insumo))) ||
                                         x.Itens.Exists(y => y.CodItem == itemAtual.CodItem) == false)
                                    .Acumular(itemAdicionar);
                        }

                        #endregion Caso 1

                        #region Caso 2) Material Aplicado sem aplicação de centro de custo/obra

                        else if (rows.Any(x => x.Itens.Exists(y => y.CodItem == itemAtual.CodItem && y.G1G2 == EnumTipoControle.G2_VERBA)))
                        {
                            // Case 2 applies when no row qualifies under case 1: a row holding the
                            // same item code under G2_VERBA control takes the entry even if the
                            // insumos differ.
                            rows.First(x => x.Itens.Exists(y => y.CodItem == itemAtual.CodItem && y.G1G2 == EnumTipoControle.G2_VERBA))
                                .Acumular(itemAdicionar);
                        }

                        #endregion Caso 2

                        else
                        {
                            // The item code matches with different insumos and no G2_VERBA row
                            // exists, so the entry stays separate.
                            AdicioneItemAcumular(ref processoAgrupadoList, itemAdicionar);
                        }
                    }
                }
            }
            else if (processo.ProcServico_iph == (int)EnumSimNao.Nao)
            {
                // Grouping is on but merging across CIFs is not allowed, so each entry is added on
                // its own.
                foreach (var itemAdicionar in acumulador)
                {
                    AdicioneItemAcumular(ref processoAgrupadoList, itemAdicionar);
                }
            }
        }
    }
}
