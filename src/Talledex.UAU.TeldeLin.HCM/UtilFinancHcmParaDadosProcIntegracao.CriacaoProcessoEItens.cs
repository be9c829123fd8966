using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoPagamento;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Entity;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Proxy;
using Talledex.UAU.TeldeLin.HCM.Services.Helpers;
#if false // no type of that name stands in this version; nothing of it is used
using static Talledex.UAU.TeldeLin.HCM.Interfaces.ITeConvHcm;
#endif

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        private ProcessoAgrupadoCif CriarProcessoAgrupado(AgrupadorPendFinanceiraHcm dadosPendencia, bool isRateio)
        {
            // Reset on every call, since item creation below may set it to stop building this
            // process.
            AbortGeracaoProcAgrupadoCif = false;
            var processoAgrupado = new ProcessoAgrupadoCif()
            {
                CifsPossiveis = new HashSet<int> { (int)dadosPendencia.Processo.CodCifHCM_iph },
                IdGrupo = isRateio ? dadosPendencia.GetRateio().Grupo_pfhp : dadosPendencia.Pendencia.Grupo_pfhp,
                IsAgrupado = dadosPendencia.Processo.AgruparProcesso_iph == 1,
                ReplanejarAutomatico = dadosPendencia.PlanejamentoObraVigente[isRateio ? dadosPendencia.GetRateio().Num_pfhr : dadosPendencia.Pendencia.Num_pfh].ReplanejarAutomatico_ivh,
                CodigoFornecedor = dadosPendencia.Pessoa.Cod_pes,
                Empresa = (short)dadosPendencia.DeparaEmpresaFilial.Empresa_iefh,
                HistoricoLancContabil = isRateio
                    ? $"Integração nativa com o HCM: {dadosPendencia.GetRateio().CodCal_pfhr}/{dadosPendencia.GetRateio().CodCif_pfhr}/{dadosPendencia.GetRateio().NumTit_pfhr}"
                    : $"Integração nativa com o HCM: {dadosPendencia.Pendencia.CodCal_pfh}/{dadosPendencia.Pendencia.CodCif_pfh}/{dadosPendencia.Pendencia.NumTit_pfh}",
                Obra = isRateio ? dadosPendencia.GetRateio().CodCcu_pfhr : dadosPendencia.Pendencia.CodCcu_pfh,
                TipoProcesso = 29,
                Pendencias = !isRateio ? new List<PendenciaRat> { new PendenciaRat(dadosPendencia.Pendencia.Num_pfh, default) } : new List<PendenciaRat> { new PendenciaRat(dadosPendencia.GetRateio().NumPfh_pfhr, dadosPendencia.GetRateio().Num_pfhr) },
                AgrupaCifs = dadosPendencia.Processo.AgruparComOutrosCIF_iph == 1,
                Titulos = new List<string> { isRateio ? dadosPendencia.GetRateio().NumTit_pfhr : dadosPendencia.Pendencia.NumTit_pfh }
            };

            if (dadosPendencia.Processo.GerarDocFiscal_iph)
            {
                processoAgrupado.EspecieDocFiscal = dadosPendencia.Processo.EspecieDoc_iph;
                processoAgrupado.DataDocFiscal = dadosPendencia.ObtenhaDataDocFiscal.Date;
                processoAgrupado.GeraNotaFiscal = true;
            }

            // Both the configuration and a found service code are needed; BuscarCodServico clears
            // ContinuarProcessoServico when no code exists, and the process then falls back to an
            // input item.
            if (dadosPendencia.Processo.ProcServico_iph == 1 && ContinuarProcessoServico)
            {
                processoAgrupado.ProcServico = true;
                processoAgrupado.CodComp = dadosPendencia.Processo.CodComp_iph;
            }

            if (dadosPendencia.Processo.Encargo_iph == 1)
            {
                processoAgrupado.Encargo = true;
                processoAgrupado.TipoImposto = MapearTipoImposto(dadosPendencia.Processo.TipoImposto_iph);
                processoAgrupado.NumCimp = dadosPendencia.Processo.NumCimp_iph;
            }

            // Value and due date come from the apportionment when isRateio is set, otherwise from
            // the pendency; both are read with .Value and must not be null.
            var valor = isRateio ? (double)dadosPendencia.GetRateio().ValRat_pfhr.Value
                : (double)dadosPendencia.Pendencia.ValTit_pfh.Value;

            processoAgrupado.Itens = CriarItensProcesso(dadosPendencia, processoAgrupado.Empresa, processoAgrupado.Obra, valor, isRateio);

            // Item building logs its own error before setting the flag, so only null is returned
            // here.
            if (AbortGeracaoProcAgrupadoCif)
            {
                return null;
            }
            processoAgrupado.Parcelas = new List<ParcProcSimplificado>
            {
                new ParcProcSimplificado
                {
                    Datavencimento = isRateio ? dadosPendencia.GetRateio().VncTit_pfhr.Value.Date : dadosPendencia.Pendencia.VncTit_pfh.Value.Date,
                    Valor = valor
                }
            };
            return processoAgrupado;
        }

        /// <summary>
        /// Loads the composition configured for the process into CompConfigurada; Item3 holds the
        /// service code. With no code it logs an error, turns off service mode and returns false.
        /// </summary>
        private bool BuscarCodServico(AgrupadorPendFinanceiraHcm dadosPendencia, bool isRateio)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var compConfigurada = uow.NewService<IPendenciaFinanceiraHCMService>().BuscarComposicaoConfigurada(dadosPendencia.Processo.CodComp_iph);
                CompConfigurada = compConfigurada;
                if (string.IsNullOrEmpty(compConfigurada.Item3))
                {
                    GerarLogErroProcesso((isRateio ? dadosPendencia.GetRateio().Num_pfhr : dadosPendencia.Pendencia.Num_pfh), isRateio, "Não foi possível gerar processo no UAU pois não existe Código de serviço para a Serviço do processo (Composição) configurado nas configurações de pagamento, " +
                        "CIF = {0}, título = {1}.",
                        (isRateio ? dadosPendencia.GetRateio().CodCif_pfhr : dadosPendencia.Pendencia.CodCif_pfh), (isRateio ? dadosPendencia.GetRateio().NumTit_pfhr : dadosPendencia.Pendencia.NumTit_pfh));
                    ContinuarProcessoServico = false;
                    return false;
                }
            }

            return true;
        }

        private List<ItemProcSimplificado> CriarItensProcesso(AgrupadorPendFinanceiraHcm dadosPendencia, int empresa, string obra, double valor, bool isRateio)
        {
            var itensProcSimplificado = new List<ItemProcSimplificado>();
            var itemProcSimplificado = new ItemProcSimplificado();
            var numPfhOrNumPfhr = isRateio ? dadosPendencia.GetRateio().Num_pfhr : dadosPendencia.Pendencia.Num_pfh;
            if (dadosPendencia.Processo.ProcServico_iph == 1 && ContinuarProcessoServico)
            {
                ConfigurarItemServico(dadosPendencia, itemProcSimplificado, valor, numPfhOrNumPfhr, empresa, obra, isRateio);
                // The parameter is only a copy of the reference, so setting it to null inside
                // ConfigurarItemServico does not make this check true.
                if (itemProcSimplificado == null)
                {
                    return null;
                }
                itensProcSimplificado.Add(itemProcSimplificado);
            }
            //Item insumo
            else
            {
                // When the process has no input code configured, the plan's input code is written
                // back into the shared process configuration, so later pendencies using the same
                // configuration reuse it.
                dadosPendencia.Processo.CodIns_iph = string.IsNullOrEmpty(dadosPendencia.Processo.CodIns_iph)
                    ? dadosPendencia.PlanejamentoObraVigente[numPfhOrNumPfhr].CodInsPL_ivh
                    : dadosPendencia.Processo.CodIns_iph;

                var codigoInsumoPL = dadosPendencia.Processo.CodIns_iph;

                IInsumosGeral InsumoObra;

                var mesInsCinsCompIns = dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].First();
                // Results are cached by input, company, site and month of the first linked
                // composition input, so each distinct key hits the service only once.
                if (DicInsumoObra.ContainsKey((codigoInsumoPL, empresa, obra, dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].First().Mes_cins)))
                    InsumoObra = DicInsumoObra[(codigoInsumoPL, empresa, obra, dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].First().Mes_cins)];
                else
                {
                    InsumoObra = FabricaServicos.CriarInstanciaObjeto<IProcessoPagamento>().BuscarInsumoNaObra(codigoInsumoPL, empresa, obra, dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].First().Mes_cins);
                    DicInsumoObra.Add((codigoInsumoPL, empresa, obra, mesInsCinsCompIns.Mes_cins), InsumoObra);
                }

                // For quantity-controlled inputs the composition price replaces the cached input's
                // price; the object sits in the cache, so later lookups see the new price.
                if (dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].First().TipoInsumo == 1)
                {
                    InsumoObra.Preco_ins = mesInsCinsCompIns.Preco_cins;
                }

                if (InsumoNaoConfirmado(InsumoObra, isRateio, dadosPendencia, numPfhOrNumPfhr))
                {
                    return null;
                }

                var unidade = ObterUnidade(dadosPendencia, empresa, obra, numPfhOrNumPfhr);

                itemProcSimplificado.CodItem = InsumoObra.Cod_ins;
                itemProcSimplificado.G1G2 = (EnumTipoControle)InsumoObra.G1G2_ins;
                // Quantity control uses the unit price and derives quantity as value / price; any
                // other control uses the whole value as price with quantity 1. Example: value 500
                // at price 25 gives quantity 20.
                itemProcSimplificado.Preco = (itemProcSimplificado.G1G2 == EnumTipoControle.G1_QUANTIDADE ? InsumoObra.Preco_ins : valor).ArredN(qtdDecimalPreco);

                if (PrecoZero(numPfhOrNumPfhr, isRateio, dadosPendencia, InsumoObra, itemProcSimplificado))
                {
                    return null;
                }

                itemProcSimplificado.Quantidade = (itemProcSimplificado.G1G2 == EnumTipoControle.G1_QUANTIDADE ? valor / InsumoObra.Preco_ins : 1).ArredN(qtdDecimalQuantidade);
                itemProcSimplificado.Unidade = InsumoObra.Unid_ins ?? InsumoObra.Unidade.CodUn_UnIns;
                itemProcSimplificado.Tipo = TypeSafeTipoInsumo.PorCodigo((byte)InsumoObra.Tipo_ins.Value);
                itemProcSimplificado.VinculosPL = CriarVinculosPlanejamento(dadosPendencia, valor, numPfhOrNumPfhr, empresa, obra, isRateio);
                if (itemProcSimplificado.VinculosPL == null)
                {
                    return null;
                }

                // Difference between the sum of the link totals and the item's rounded price ×
                // quantity, each rounded to 2 decimals, so the rounding gap can be carried on the
                // item.
                itemProcSimplificado.ValDiferenca = CalcularValDiferenca(itemProcSimplificado.VinculosPL.Sum(x =>
                {
                    var precoFormatado = Convert.ToDecimal(FormatarQtdeValor(x.Preco, 18));
                    var qtdFormatada = Convert.ToDecimal(FormatarQtdeValor(x.Quantidade, 18));
                    var result = precoFormatado * qtdFormatada;

                    return result;
                }), (decimal)itemProcSimplificado.Preco, (decimal)itemProcSimplificado.Quantidade);

                // Price in the plan's unit, compared in ItemGeradoInvalido; it is converted when
                // the title unit differs from the plan unit, for example boxes against ml.
                var unidadeInsumoPL = itemProcSimplificado.Preco;
                //EX: unidade do títuo é em cx e no PL é ml

                if (itemProcSimplificado.Unidade != unidade)
                {
                    FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>().ConverteUnidade(1, itemProcSimplificado.Preco, out unidadeInsumoPL, itemProcSimplificado.Unidade, unidade);
                }
                else if (itemProcSimplificado.G1G2 == EnumTipoControle.G1_QUANTIDADE)
                {
                    unidadeInsumoPL = itemProcSimplificado.VinculosPL.Sum(z => z.Preco);
                }

                if (ItemGeradoInvalido(numPfhOrNumPfhr, isRateio, dadosPendencia, InsumoObra, itemProcSimplificado, unidade, itemProcSimplificado.Preco, unidadeInsumoPL))
                {
                    return null;
                }
            }

            itensProcSimplificado.Add(itemProcSimplificado);
            return itensProcSimplificado;
        }

        /// <summary>
        /// Fills the item from the configured composition at quantity 1 and the full value as
        /// price; CompConfigurada must already have been loaded by BuscarCodServico.
        /// </summary>
        private void ConfigurarItemServico(AgrupadorPendFinanceiraHcm dadosPendencia, ItemProcSimplificado itemProc, double valor, int numPfhOrNumPfhr, int empresa, string obra, bool isRateio)
        {
            var precoFinal = valor;
            int qtd = 1;
            byte tipoInsumo;
            //Itens da composição
            IProcessoPagamento processoPagamento = FabricaServicos.CriarInstanciaObjeto<IProcessoPagamento>();

            if (DicTipoInsumo.ContainsKey((CompConfigurada.Item1, obra, empresa)))
                tipoInsumo = (byte)DicTipoInsumo[(CompConfigurada.Item1, obra, empresa)];
            else
            {
                tipoInsumo = (byte)processoPagamento.BuscarTipoInsumo(CompConfigurada.Item1, obra, empresa);
                DicTipoInsumo.Add((CompConfigurada.Item1, obra, empresa), tipoInsumo);
            }

            itemProc.CodItem = CompConfigurada.Item1;
            itemProc.Preco = precoFinal.ArredN(qtdDecimalPreco);
            itemProc.Quantidade = ((double)qtd).ArredN(qtdDecimalQuantidade);
            itemProc.G1G2 = (EnumTipoControle)dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].FirstOrDefault().TipoInsumo;
            itemProc.Unidade = CompConfigurada.Item2;
            itemProc.Tipo = TypeSafeTipoInsumo.PorCodigo(tipoInsumo);
            // The item is built at quantity 1 and the full value, so only price rounding can leave
            // a difference.
            itemProc.ValDiferenca = CalcularValDiferenca(precoFinal, qtd, (decimal)itemProc.Preco, (decimal)itemProc.Quantidade);
            itemProc.VinculosPL = CriarVinculosPlanejamento(dadosPendencia, valor, numPfhOrNumPfhr, empresa, obra, isRateio);
            if (itemProc.VinculosPL == null)
            {
                itemProc = null;
            }
        }

        /// <summary>
        /// Builds the project-plan links for one item by spreading the value over the inputs linked
        /// to the pendency or apportionment. Returns null, and sets the abort flag, when the value
        /// cannot be spread.
        /// </summary>
        private IList<VinculosPlanejamento> CriarVinculosPlanejamento(AgrupadorPendFinanceiraHcm dadosPendencia, double valor, int numPfhOrNumPfhr, int empresa, string obra, bool isRateio)
        {
            var vinculoPlanejamentoProc = new List<VinculosPlanejamento>();

            int tipoInsumo;
            IProcessoPagamento processoPagamento = FabricaServicos.CriarInstanciaObjeto<IProcessoPagamento>();

            var valorSi = (decimal)valor;
            // Sum over the linked composition inputs of price × coefficient × planned quantity (1
            // when no planned quantity), text-formatted and parsed back at qtdDecimalQuantidade
            // places; it is the denominator of each verba link's proportion.
            var somaComposicoes = decimal.Parse(FormatarQtdeValor(dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].Sum(x =>
                                                    x.Preco_cins * x.Coef_cins * (x.Qdade_pls.HasValue ? x.Qdade_pls.Value : 1)), qtdDecimalQuantidade));
            var listaCompIns = dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].ToList();

            for (int i = 0; i < listaCompIns.Count; i++)
            {
                var compIns = listaCompIns[i];
                // Marks the last input so the verba remainder lands on it.
                var ultimo = i == listaCompIns.Count - 1;

                if (DicTipoInsumo.ContainsKey((compIns.Ins_cins, obra, empresa)))
                    tipoInsumo = DicTipoInsumo[(compIns.Ins_cins, obra, empresa)];
                else
                {
                    tipoInsumo = processoPagamento.BuscarTipoInsumo(compIns.Ins_cins, obra, empresa);
                    DicTipoInsumo.Add((compIns.Ins_cins, obra, empresa), tipoInsumo);
                }

                var vinculo = new VinculosPlanejamento();
                vinculo.Insumo = compIns.Ins_cins;
                vinculo.CodigoProduto = compIns.Prod_cins;
                vinculo.Item = compIns.Item_cins;
                vinculo.Contrato = compIns.Contrato_cins;
                vinculo.G1G2 = (EnumTipoControle)compIns.TipoInsumo;
                vinculo.Servico = compIns.Comp_cins;
                vinculo.Tipo = TypeSafeTipoInsumo.PorCodigo((byte)tipoInsumo);

                vinculo.MesPlanejamento = dadosPendencia.ObtenhaDataPLReferencia(numPfhOrNumPfhr);

                if (vinculo.G1G2 == EnumTipoControle.G1_QUANTIDADE)
                {
                    vinculo.Proporcao = 1;

                    // The quantity further down divides by this price, so a zero price aborts the
                    // whole grouped process.
                    if (compIns.Preco_cins == 0)
                    {
                        GerarLogErroProcesso(numPfhOrNumPfhr, isRateio, "Não é possível gerar processo, pois o InsumoPL {3} não possui Preço e tipo controle é QUANTIDADE (Empresa = {0}, Obra = {1} e período = {2})",
                                                                        empresa, obra, dadosPendencia.ObtenhaDataPLReferencia(numPfhOrNumPfhr).ToString("MM/yyyy"), compIns.Ins_cins);
                        // Setting the abort flag makes CriarProcessoAgrupado return null for the
                        // process after items are built.
                        AbortGeracaoProcAgrupadoCif = true;
                        return null;
                    }
                }
                else
                {
                    // Only reachable for non-quantity links: with several inputs and a zero sum,
                    // the proportion division below would divide by zero, so the process is
                    // aborted instead.
                    if (somaComposicoes == decimal.Zero && dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].Count() > 1)
                    {
                        GerarLogErroProcesso(numPfhOrNumPfhr, isRateio, "Não é possível gerar processo, pois o insumo não possui valor projetado (Empresa = {0}, Obra = {1} e período = {2})", empresa, obra, dadosPendencia.ObtenhaDataPLReferencia(numPfhOrNumPfhr).ToString("MM/yyyy"));
                        AbortGeracaoProcAgrupadoCif = true;
                        return null;
                    }

                    //TH em que a obra possui mais de 1 insumo de PL vinculado, porém o insumo gerado no processo foi a Mão de obra (unico insumo) com o preço zerado (TH comum para títulos de PLR)
                    if (dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].Count() > 1 && compIns.Preco_cins == 0)
                    {
                        continue;
                    }

                    if (dadosPendencia.CompInsumoVinculado[numPfhOrNumPfhr].Count() == 1)
                    {
                        vinculo.Proporcao = 1;
                    }
                    else
                        vinculo.Proporcao = (decimal)(compIns.Preco_cins * compIns.Coef_cins * (compIns.Qdade_pls.HasValue ? compIns.Qdade_pls.Value : 1)) / somaComposicoes;
                }

                // A quantity-controlled link keeps the input's own price and takes its share as
                // quantity; any other link takes its share of the value as price with quantity 1.
                // Example: proportion 0.25 of 1000 gives price 250.
                vinculo.Preco = (double)(vinculo.G1G2 == EnumTipoControle.G1_QUANTIDADE ? (decimal)compIns.Preco_cins : (decimal)((vinculo.Proporcao) * (decimal)valor));
                vinculo.Quantidade = vinculo.G1G2 == EnumTipoControle.G1_QUANTIDADE ? ((double)((vinculo.Proporcao * (decimal)valor) / (decimal)vinculo.Preco)) : 1;

                // Verba links carry the rounding remainder: each non-last link is rounded to 2
                // decimals and subtracted from valorSi, and the last link takes whatever is left,
                // so the link prices add up to the full value. Example: 100 split in thirds gives
                // 33.33, 33.33 and 33.34.
                if ((vinculo.G1G2) == EnumTipoControle.G2_VERBA)
                {
                    if (ultimo)
                    {
                        vinculo.Preco = (double)valorSi;
                    }
                    else
                    {
                        vinculo.Preco = Math.Round(vinculo.Preco, 2);
                        valorSi = valorSi - (decimal)vinculo.Preco;
                    }
                }

                // Links with zero proportion are dropped; if the last one is dropped while a
                // remainder is still open, that remainder is added to the previous link when it is
                // verba, so the total is not lost.
                if (vinculo.Proporcao == decimal.Zero)
                {
                    if (ultimo && valorSi > 0 && vinculoPlanejamentoProc.Any())
                    {
                        var vincAnterior = vinculoPlanejamentoProc.Last();
                        if (vincAnterior.G1G2 == EnumTipoControle.G2_VERBA)
                        {
                            vincAnterior.Preco += (double)valorSi;
                        }
                        valorSi = default(decimal);
                    }
                    continue;
                }
                vinculoPlanejamentoProc.Add(vinculo);
            }

            return vinculoPlanejamentoProc;
        }

        /// <summary>
        /// Unit of the plan's input, cached per input, company and site; single quotes are doubled
        /// before they are put in the query, and Single() throws unless exactly one row comes back.
        /// </summary>
        private string ObterUnidade(AgrupadorPendFinanceiraHcm dadosPendencia, int empresa, string obra, int numPfhOrNumPfhr)
        {
            string unidade;
            var param = (dadosPendencia.PlanejamentoObraVigente[numPfhOrNumPfhr].CodInsPL_ivh, empresa, obra);
            if (tipoUnidade.ContainsKey(param))
            {
                unidade = tipoUnidade[param];
            }
            else
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = uow.NewService<IIntegracaoWebserviceHCMService>();
                    unidade = servico.ExecuteSelectObj<dynamic>(string.Format(
                        "SELECT TOP(1) Unid_ins FROM Insumos WHERE Empresa_ins = {0} AND Obra_ins = '{1}' AND Cod_ins = '{2}'",
                        empresa, obra?.Replace("'", "''"), dadosPendencia.PlanejamentoObraVigente[numPfhOrNumPfhr].CodInsPL_ivh?.Replace("'", "''"))).Single().Unid_ins;
                }
                tipoUnidade.Add(param, unidade);
            }

            return unidade;
        }

        //Calcula a diferença de valores, caso ela ocorra no valor total
        private decimal CalcularValDiferenca(double valUnit, double qtdProc, decimal valUnitParcela, decimal qtdParcela)
        {
            var precoFormatado = Convert.ToDecimal(FormatarQtdeValor(valUnit, 18));
            var qtdFormatada = Convert.ToDecimal(FormatarQtdeValor(qtdProc, 18));
            var valTotDecimalItemInsumo = Math.Round((precoFormatado * qtdFormatada), 2, MidpointRounding.AwayFromZero);
            var valTotDecimalParcela = Math.Round((valUnitParcela * qtdParcela), 2, MidpointRounding.AwayFromZero);
            var teste = Math.Round(valTotDecimalItemInsumo - valTotDecimalParcela, 2, MidpointRounding.AwayFromZero);
            return teste;
        }

        private decimal CalcularValDiferenca(decimal valorTotalSi, decimal valUnitParcela, decimal qtdParcela)
        {
            var valTotDecimalItemInsumo = Math.Round((valorTotalSi), 2, MidpointRounding.AwayFromZero);
            var valTotDecimalParcela = Math.Round((valUnitParcela * qtdParcela), 2, MidpointRounding.AwayFromZero);
            var teste = Math.Round(valTotDecimalItemInsumo - valTotDecimalParcela, 2, MidpointRounding.AwayFromZero);
            return teste;
        }

        /// <summary>
        /// Uses the current culture's separators, so the result parses back only under that same
        /// culture; the digits are grouped by thousands and zero-padded to intCasasDec decimals.
        /// </summary>
        public static string FormatarQtdeValor(double valor, int intCasasDec)
        {
            return valor.ToString("###,###,###,###,##0." + new string('0', intCasasDec));
        }
    }
}
