/*
 * Provides the sales-contract financing-correction operations: queries, recording and editing of
 * per-sale correction parameters, configuration of automatic generation, and the monthly
 * generation of calculated installments. Nearly every method opens its own unit of work through
 * UauUnitOfWorkEx.SqlNewUnitOfWork and delegates to ICorrecaoDeFinanciamentoService, wrapping
 * writes in Begin/Commit. GerarParcelaCalculadaPorParametros drives generation: it reads the
 * generation configuration, derives a calculation date and a due date, loads calculation
 * parameters and passes them through FiltrarVendas. GerarParcelasFinanciamentoImobiliario then
 * computes each value and inserts it through AdicionarCusta, and each stage adds to a text log
 * returned to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.ContratosVendas.Proxy;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using System.Text;

namespace Talledex.UAU.ContratosVendas.CorrecaoDeFinanciamento
{
    public class CorrecaoDeFinanciamento : Interfaces.CorrecaoDeFinanciamento.ICorrecaoDeFinanciamento
    {
        /// <summary>
        /// Returns the installment types the service offers for financing correction, read inside a
        /// short-lived unit of work.
        /// </summary>
        public IEnumerable<IParcelas> ConsultarParcelasCorrecaoFinanciamento()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarParcelasCorrecaoFinanciamento();
            }
        }

        /// <summary>
        /// Lists sales for the selected companies, period and installment types, filtered by
        /// whether their parameters were already updated.
        /// </summary>
        public List<IVendasCorrecaoDeFinanciamentoDTO> ConsultarVendas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, string TiposParcelaSelecionadas, bool VendasAtualizadasSim, bool VendasAtualizadasNao)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICorrecaoDeFinanciamentoService>();
                List<IVendasCorrecaoDeFinanciamentoDTO> result;
                // When both flags are equal, both true or both false, the service is called once
                // for updated and once for not-updated sales and the results are merged. So both
                // flags unchecked returns every sale, the same as both checked.
                if (VendasAtualizadasSim == VendasAtualizadasNao)
                {
                    result = service.ConsultarVendas(EmpresasSelecionadas, DataInicial, DataFinal, TiposParcelaSelecionadas, true, false).ToList();
                    List<IVendasCorrecaoDeFinanciamentoDTO> listaRetorno = service.ConsultarVendas(EmpresasSelecionadas, DataInicial, DataFinal, TiposParcelaSelecionadas, false, true).ToList();

                    result.AddRange(listaRetorno);
                    // The merged list is re-sorted by company, construction, sale number and sale
                    // date, so the two result sets appear interleaved rather than one after the
                    // other.
                    result = result.OrderBy(
                    x => x.empresa).ThenBy(x => x.obra).ThenBy(x => x.numvenda).ThenBy(x => x.dataVenda).ToList();
                }
                else
                    result = service.ConsultarVendas(EmpresasSelecionadas, DataInicial, DataFinal, TiposParcelaSelecionadas, VendasAtualizadasSim, VendasAtualizadasNao).ToList();
                return result;
            }
        }

        /// <summary>
        /// Reads a sale's correction parameters for display, optionally including history rows; the
        /// last service argument is fixed to true here.
        /// </summary>
        public List<IParametrosCorrecaoDeFinanciamentoDTO> ConsultarParametros(int CodigoEmpresa, string CodigoObra, int CodigoVenda, string TipoParcela, bool Historico)
        {
            var converterPorcentagem = 100;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var result = uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarParametrosCorrecaoFinanciamento(CodigoEmpresa, CodigoObra, CodigoVenda, TipoParcela, Historico, true).ToList();
                // Rates are stored as fractions and converted to percentages for the screen, so a
                // stored 0.01 is shown as 1. AtualizarParametros divides by 100 on the way back.
                foreach (var item in result)
                {
                    item.JurosParc_pvf = item.JurosParc_pvf * 100;
                    item.PorcSegJuros_pvf = item.PorcSegJuros_pvf * converterPorcentagem;
                }
                return result;
            }
        }

        /// <summary>
        /// Creates correction parameters for each given sale and returns a readable report listing
        /// which sales were handled and which were skipped.
        /// </summary>
        public string GravarParametros(List<IVendasCorrecaoDeFinanciamentoDTO> Vendas, string TipoParcela)
        {
            var log = $"ATENÇÃO!!\n";
            var nãoIncluidos = "";
            var incluidos = "";
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                foreach (var item in Vendas)
                {
                    var service = uow.NewService<ICorrecaoDeFinanciamentoService>();
                    // VerificarAtualizacaoVenda returns false for sales that cannot get
                    // parameters; the skipped-sales message below describes that case as having
                    // more than one financing installment of the given type.
                    bool verificarAtualizacaoVenda = service.VerificarAtualizacaoVenda(item.empresa, item.obra, item.numvenda, TipoParcela);

                    if(verificarAtualizacaoVenda)
                    {
                        // Each sale gets its own transaction, so a failure on one sale leaves the
                        // earlier sales committed.
                        uow.Begin();
                        service.AdicionarParametrosVenda(item, TipoParcela);
                        // Sale-level parameters are added before the installment-level ones are
                        // removed, both inside the same transaction.
                        service.RemoverParametrosParcela(item, TipoParcela);

                        uow.Commit();

                        incluidos += $"\nEmpresa: {item.empresa}, Obra: {item.obra}, Venda: {item.numvenda}";
                    }
                    else
                    {
                        nãoIncluidos += $"\nEmpresa: {item.empresa}, Obra: {item.obra}, Venda: {item.numvenda}";
                    }  
                }
            }
            // Sections are appended only when they have entries; with an empty input list the
            // result is just the warning header.
            if (incluidos != "")
            {
                log = log + "Vendas com parâmetros criados:";
                log = log + incluidos;
            }

            if (nãoIncluidos != "")
            {
                log = log + $"\n\nNão foi possível gerar os parâmetros das vendas abaixo pois possuem mais de uma parcela [{TipoParcela}] do tipo  financiamento:";
                log = log + nãoIncluidos;
            }

            return log;
        }

        /// <summary>
        /// Returns the available readjustment indices from the service.
        /// </summary>
        public IEnumerable<IIndices> ConsultarIndices()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarIndices();
            }
        }

        /// <summary>
        /// Applies an edit to the correction parameters of every sale in the request, writing
        /// history for each sale before overwriting its current row.
        /// </summary>
        public void AtualizarParametros(IAtualizarParametrosDto item)
        {
            var converterPorcentagem = 100;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                foreach (var venda in item.ListaVendas)
                {
                    var service = uow.NewService<ICorrecaoDeFinanciamentoService>();
                    // Reads the current, non-history parameters of the sale for the chosen
                    // installment type; both trailing flags are false here, unlike
                    // ConsultarParametros.
                    var parametros = service.ConsultarParametrosCorrecaoFinanciamento(venda.empresa, venda.obra, venda.numvenda, item.CodigoParcela, false, false).ToList();
                    uow.Begin();

                    //Gera o historico antes de atualizar
                    service.IncluirHistoricoParametros(parametros.Count(), venda.empresa, venda.obra, venda.numvenda, item.CodigoParcela);

                    // The first returned row is treated as the current parameter row and is the
                    // one updated.
                    var updateParametros = parametros[0];
                    
                    // Clearing the history id marks the row being written as the current one
                    // rather than a history entry.
                    updateParametros.IdHistorico_pvf = null;

                    // Each field is changed only when the request carries a value; null leaves the
                    // stored value as it is.
                    if (item.JurosParc != null)
                        updateParametros.JurosParc_pvf = (decimal)item.JurosParc / 100;

                    if (item.PorcSegJuros != null)
                        updateParametros.PorcSegJuros_pvf = item.PorcSegJuros / converterPorcentagem;

                    // DateTime.MinValue stands for "not informed" for this date, since it is not
                    // nullable here.
                    if (item.DtIdxParc != DateTime.MinValue)
                        updateParametros.DtIdxParc_pvf = item.DtIdxParc;

                    if(item.IdxReaj != null)
                        updateParametros.IdxReaj_pvf = item.IdxReaj;

                    // Yes/no options arrive as text; exactly "Sim" stores 1, and any other
                    // non-null text stores 0.
                    if (item.CobrarCorrecao != null)
                        updateParametros.CobrarCorrecao_pvf = item.CobrarCorrecao == "Sim" ? (byte)1 : (byte)0;

                    if (item.CobrarJurosAtraso != null)
                        updateParametros.CobrarJurosAtr_pvf = item.CobrarJurosAtraso == "Sim" ? (byte)1 : (byte)0;
                    
                    if (item.CobrarJurosProRata != null)
                        updateParametros.CobrarJurosProRata_pvf = item.CobrarJurosProRata == "Sim" ? (byte)1 : (byte)0;

                    if (item.CobrarJurosProRataPrimeiroMes != null)
                        updateParametros.CobrarJurosProRataPrimeiroMes_pvf = item.CobrarJurosProRataPrimeiroMes == "Sim" ? (byte)1 : (byte)0;

                    if (item.DtJurosComJuros != null)
                        updateParametros.DtJurosComJuros_pvf = item.DtJurosComJuros == "Sim" ? (byte)1 : (byte)0;

                    if (item.CobrarMulta != null)
                        updateParametros.CobrarMulta_pvf = item.CobrarMulta == "Sim" ? (byte)1 : (byte)0;

                    if (item.CarenciaAtraso != null)
                        updateParametros.CarenciaAtraso_pvf = (int)item.CarenciaAtraso;

                    if (item.CarenciaAtrasoCorrecao != null)
                        updateParametros.CarenciaAtrasoCorrecao_pvf = (int)item.CarenciaAtrasoCorrecao;

                    if (item.AmortParc != null)
                        updateParametros.AmortParc_pvf = item.AmortParc.Value;

                    if(item.BegEnd != null)
                        updateParametros.BegEndParc_pvf = item.BegEnd.Value;

                    // Writes the edited row back for this sale and installment type, then commits
                    // before moving to the next sale.
                    service.AtualizarParametroAtual(updateParametros, venda.empresa, venda.obra, venda.numvenda, item.CodigoParcela);
                    uow.Commit();
                }
            }
        }

        /// <summary>
        /// Lists generated financing installments for the selected companies and period, filtered
        /// by payment status.
        /// </summary>
        public List<IParcelasFinanciamentoGeradasDto> ConsultarParcelasGeradas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, int StatusParcela)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICorrecaoDeFinanciamentoService>();

                // Paid and issued-but-unpaid map to a single service call with the flag true or
                // false; any other status value returns both sets.
                if (StatusParcela == (int)EnumEmitidasPagas.Pago || StatusParcela == (int)EnumEmitidasPagas.EmitidasNaoPagas)
                {
                    bool pagasNaoPagas = false;
                    if (StatusParcela == (int)EnumEmitidasPagas.Pago)
                        pagasNaoPagas = true;

                    return service.ConsultarParcelasGeradas(EmpresasSelecionadas, DataInicial, DataFinal, pagasNaoPagas).ToList();
                }
                else
                {
                    var listaReceber = service.ConsultarParcelasGeradas(EmpresasSelecionadas, DataInicial, DataFinal, true).ToList();
                    var listaRetorno = service.ConsultarParcelasGeradas(EmpresasSelecionadas, DataInicial, DataFinal, false).ToList();

                    // Items of the unpaid list that the paid list Contains are dropped before
                    // merging, so an entry in both lists appears only once.
                    listaRetorno.RemoveAll(item => listaReceber.Contains(item));

                    listaReceber.AddRange(listaRetorno);

                    // The combined list is sorted by company, construction, sale and registration
                    // date.
                    return listaReceber
                    .OrderBy(
                x => x.Empresa_pfg).ThenBy(x => x.Obra_pfg).ThenBy(x => x.NumVend_pfg).ThenBy(x => x.DataCad_pfg).ToList();
                }
            }
        }

        /// <summary>
        /// Reads the single generation configuration; GerarParcelaCalculadaPorParametros treats a
        /// null result as "not configured".
        /// </summary>
        public IParametroParcelaFinanciamento ConsultarConfiguracaoGeracao()
        {
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Talledex.UAU.Dal.Contracts.Services.ICorrecaoDeFinanciamentoService>().ConsultarConfiguracaoGeracao();
            }
        }

        /// <summary>
        /// Returns the cost types that can be chosen in the generation configuration.
        /// </summary>
        public IEnumerable<ICustasTipo> ConsultarTiposCustas()
        {
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Talledex.UAU.Dal.Contracts.Services.ICorrecaoDeFinanciamentoService>().ConsultarTiposCustas();
            }
        }

        /// <summary>
        /// The next two methods call different service queries for billing statuses and return
        /// their results as they are.
        /// </summary>
        public IEnumerable<IStatusCobranca> ConsultarStatusCobranca()
        {
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Talledex.UAU.Dal.Contracts.Services.ICorrecaoDeFinanciamentoService>().ConsultarStatusCobranca();
            }
        }

        public IEnumerable<IStatusCobranca> ConsultarListaStatusCobranca()
        {
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Talledex.UAU.Dal.Contracts.Services.ICorrecaoDeFinanciamentoService>().ConsultarListaStatusCobranca();
            }
        }


        /// <summary>
        /// Replaces the whole generation configuration: the old status links and parameters are
        /// deleted, and the new parameter plus its status links are inserted in one transaction.
        /// </summary>
        public void AtualizarConfiguracaoGeracao(IParametroParcelaFinanciamento parametro, List<IStatusCobranca> statusCobranca)
        {
            using (var uow = Talledex.UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                try
                {
                    var service = uow.NewService<Talledex.UAU.Dal.Contracts.Services.ICorrecaoDeFinanciamentoService>();

                    uow.Begin();
                    // Status links are deleted before the parameters, and are inserted only after
                    // the new parameter exists, because they are keyed by the parameter number
                    // that AdicionarParametros returns.
                    service.ExcluirParametrosStatuscobranca();
                    service.ExcluirParametros();
                    var numParam = service.AdicionarParametros(parametro);

                    // A null status list just leaves the new configuration without linked
                    // statuses.
                    if (statusCobranca != null)
                    {
                        foreach (var item in statusCobranca)
                        {
                            service.AdicionarStatuscobranca(numParam.NumParam_ppf, item.Codigo_stc);
                        }
                    }
                    uow.Commit();
                }
                catch (Exception)
                {
                    // Rethrowing skips Commit, so an error leaves none of the delete and insert
                    // steps committed.
                    throw;
                }
            }
        }

        /// <summary>
        /// Generates this month's calculated financing installments and returns a log through the
        /// out parameter. The result is false only when there is no configuration or there are no
        /// parameters; otherwise it is true, even if no installment was generated.
        /// </summary>
        public bool GerarParcelaCalculadaPorParametros(out string log)
        {
            StringBuilder sbLog = new StringBuilder();
            StringBuilder sbLogDoProcessamento = new StringBuilder();
            string msgErroOracle = string.Empty;

            var parametroGeracao = ConsultarConfiguracaoGeracao();

            if (parametroGeracao == null)
            {
                sbLog.AppendLine("Não existe configuração de parâmetros para geração das parcelas calculadas!");
                log = sbLog.ToString();
                return false;
            }

            var dataAtual = DateTime.Today;
            // The calculation date is the last day of the current month.
            var dataCalculo = new DateTime(dataAtual.Year, dataAtual.Month, DateTime.DaysInMonth(dataAtual.Year, dataAtual.Month));

            var proximoMes = dataAtual.Month + 1;
            var proximoAno = dataAtual.Year;

            // The due date falls in the following month, so a run in December moves to January of
            // the next year.
            if (dataAtual.Month == 12)
            {
                proximoMes = 1;
                proximoAno += 1;
            }

            // The configured due day is capped at the length of the due month; day 31 in a
            // February of a non-leap year becomes day 28.
            var diaVencimento = DateTime.DaysInMonth(proximoAno, proximoMes) < parametroGeracao.DiaVencimento_ppf
                ? DateTime.DaysInMonth(proximoAno, proximoMes)
                : parametroGeracao.DiaVencimento_ppf;

            var dataVencimento = new DateTime(proximoAno, proximoMes, diaVencimento);

            sbLog.AppendLine("Data de cálculo definida em " + dataCalculo.ToString("dd/MM/yyyy") + "!");
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var listaParametros = uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarParametrosDeCalculos().ToList();

                // An empty parameter list ends the run with false and the log gathered so far.
                if (listaParametros == null || listaParametros.ToList().Count == 0)
                {
                    sbLog.AppendLine("\nNão existem parâmetros de cálculo gravados para calcular as parcelas!");
                    log = sbLog.ToString();
                    return false;
                }
                // Filtering removes sales with an excluded billing status, sales already generated
                // for this due date and sales with duplicate installments, and its log lists those
                // skipped.
                listaParametros = FiltrarVendas(listaParametros, dataVencimento, out sbLogDoProcessamento);

                sbLog.AppendLine("\nLista de parcelas não geradas:");
                if (!string.IsNullOrEmpty(sbLogDoProcessamento.ToString()))
                    sbLog.Append(sbLogDoProcessamento);

                //Parcelas de financiamento imobiliário geradas automaticamente
                listaParametros = GerarParcelasFinanciamentoImobiliario(parametroGeracao, listaParametros, dataCalculo, dataVencimento, Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, out msgErroOracle);

                // GerarParcelasFinanciamentoImobiliario reports installments skipped for a value
                // under one cent through this string, which is empty when none were skipped.
                if (!string.IsNullOrEmpty(msgErroOracle))
                    sbLog.AppendLine(msgErroOracle);

                // The builder is reused to list the installments that remained after generation,
                // that is, those actually created.
                sbLogDoProcessamento.Clear();

                foreach (var item in listaParametros)
                {
                    sbLogDoProcessamento.AppendLine("\t" + MontaMensagemChaveParcela(item.Empresa_pvf, item.Obra_pvf, item.NumVend_pvf, item.TipoPar_pvf));
                }

                sbLog.AppendLine("\nLista de parcelas geradas:");
                if (!string.IsNullOrEmpty(sbLogDoProcessamento.ToString()))
                    sbLog.AppendLine(sbLogDoProcessamento.ToString());
            }
            
            log = sbLog.ToString();
            return true;
        }

        /// <summary>
        /// Runs the three filters in a fixed order and joins their logs: billing-status exclusion
        /// first, with no log, then already-generated installments, then duplicates.
        /// </summary>
        private List<IParametroVendaFinanciamento> FiltrarVendas(List<IParametroVendaFinanciamento> parametros, DateTime dataVencimento, out StringBuilder log)
        {
            StringBuilder sbLog = new StringBuilder();
            StringBuilder sbLogDoProcessamento = new StringBuilder();
            var parametrosFiltrados = RetirarVendasComStatusCobrancaExcluido(parametros);

            parametrosFiltrados = RemoverVendasComParcelasJaCriadas(parametrosFiltrados, dataVencimento, out sbLogDoProcessamento);
            if (!string.IsNullOrEmpty(sbLogDoProcessamento.ToString()))
                sbLog.Append(sbLogDoProcessamento);

            parametrosFiltrados = RemoverParcelasDuplicadas(parametrosFiltrados, out sbLogDoProcessamento);
            if (!string.IsNullOrEmpty(sbLogDoProcessamento.ToString()))
                sbLog.Append(sbLogDoProcessamento);

            log = sbLog;
            return parametrosFiltrados;
        }

        /// <summary>
        /// Keeps only parameters whose sale passes ValidarParcelaUnica; rejected ones are listed in
        /// the returned log.
        /// </summary>
        private List<IParametroVendaFinanciamento> RemoverParcelasDuplicadas(List<IParametroVendaFinanciamento> parametros, out StringBuilder log)
        {
            StringBuilder sbLog = new StringBuilder();
            List<IParametroVendaFinanciamento> listaRetorno = new List<IParametroVendaFinanciamento>();
            foreach (var item in parametros)
            {
                if (ValidarParcelaUnica(item))
                {
                    listaRetorno.Add(item);
                }
                else
                {
                    sbLog.AppendLine("\t\t" + MontaMensagemChaveParcela(item.Empresa_pvf, item.Obra_pvf, item.NumVend_pvf, item.TipoPar_pvf) + "\n");
                }
            }
            // The explanatory heading is inserted at the start only when at least one parameter
            // was rejected.
            if (!string.IsNullOrEmpty(sbLog.ToString()))
                sbLog.Insert(0, "\tNão foi possível gerar as parcelas abaixo pois possuem mais de uma parcela do mesmo tipo de financiamento: \n");

            log = sbLog;
            return listaRetorno;
        }

        /// <summary>
        /// Keeps parameters whose installment was not yet generated for the given due date and logs
        /// the rest.
        /// </summary>
        private List<IParametroVendaFinanciamento> RemoverVendasComParcelasJaCriadas(List<IParametroVendaFinanciamento> parametros, DateTime dataVencimento, out StringBuilder log)
        {
            StringBuilder sbLog = new StringBuilder();
            List<IParametroVendaFinanciamento> listaRetorno = new List<IParametroVendaFinanciamento>();
            foreach (var item in parametros)
            {
                if (!ValidarParcelaGerada(item, dataVencimento))
                {
                    listaRetorno.Add(item);
                }
                else
                {
                    sbLog.AppendLine("\t\t" + MontaMensagemChaveParcela(item.Empresa_pvf, item.Obra_pvf, item.NumVend_pvf, item.TipoPar_pvf) + "\n");
                }
            }
            if (!string.IsNullOrEmpty(sbLog.ToString()))
            {
                // The competence shown is the month before the due date, that is, the calculation
                // month; a January due date is reported as competence 12 of the previous year.
                var competencia = dataVencimento.AddMonths(-1);
                sbLog.Insert(0, string.Format("\tNão foi possível gerar as parcelas abaixo porque elas já foram criadas para a competência de [{0}/{1}]: \n", competencia.Month, competencia.Year));
            }

            log = sbLog;
            return listaRetorno;
        }

        /// <summary>
        /// Asks the service whether an installment of this type was already generated for the sale
        /// with this due date; opens a separate unit of work per call.
        /// </summary>
        private bool ValidarParcelaGerada(IParametroVendaFinanciamento parametro, DateTime dataVencimento)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().VerificarSeParcelaJaFoiGerada(parametro.Empresa_pvf, parametro.Obra_pvf, parametro.NumVend_pvf, parametro.TipoPar_pvf, dataVencimento);
            }
        }

        /// <summary>
        /// Reuses the same check as GravarParametros: true means the sale qualifies, false means it
        /// was skipped as a duplicate.
        /// </summary>
        private bool ValidarParcelaUnica(IParametroVendaFinanciamento parametro)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().VerificarAtualizacaoVenda(parametro.Empresa_pvf, parametro.Obra_pvf, parametro.NumVend_pvf, parametro.TipoPar_pvf);
            }
        }

        /// <summary>
        /// Drops parameters whose sale carries any billing status configured to be disregarded.
        /// </summary>
        private List<IParametroVendaFinanciamento> RetirarVendasComStatusCobrancaExcluido(List<IParametroVendaFinanciamento> parametros)
        {
            List<IParametroStatusCobrancaExcluida> listaStatusDesconsiderados = ListaStatusCobrancaDesconsiderados();

            // With no disregarded statuses the input list itself is returned unchanged, without
            // querying each sale.
            if (listaStatusDesconsiderados.Count == 0)
                return parametros;

            List<IParametroVendaFinanciamento> listaRetorno = new List<IParametroVendaFinanciamento>();
            foreach (var item in parametros)
            {
                if (!PossuiStatusCobrancaDesconsiderado(item, listaStatusDesconsiderados))
                    listaRetorno.Add(item);
            }
            return listaRetorno;
        }

        private List<IParametroStatusCobrancaExcluida> ListaStatusCobrancaDesconsiderados()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().StatusCobrancaDesconsiderados().ToList();
            }
        }

        /// <summary>
        /// Tests the sale's billing statuses, returned by the service as a single string, against
        /// the disregarded list.
        /// </summary>
        private bool PossuiStatusCobrancaDesconsiderado(IParametroVendaFinanciamento parametro, List<IParametroStatusCobrancaExcluida> listaStatusCobranca)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var possuiStatus = uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultaStatusCobranca(parametro);

                // A sale with no status string is never excluded.
                if (possuiStatus == null)
                    return false;

                foreach (var item in listaStatusCobranca)
                {
                    // Ids are matched with their surrounding dashes, so id 1 matches "-1-" but not
                    // "-12-".
                    if (possuiStatus.Contains("-" + item.IdStatusCobranca_psce.ToString() + '-'))
                        return true;
                }
                return false;
            }

        }

        /// <summary>
        /// Builds and inserts one new installment per parameter, starting from the sale's existing
        /// financing installment. It returns the parameters that were actually generated and sets
        /// log to the under-one-cent list, or to empty.
        /// </summary>
        private List<IParametroVendaFinanciamento> GerarParcelasFinanciamentoImobiliario(IParametroParcelaFinanciamento dadosGeracao, List<IParametroVendaFinanciamento> parametros, DateTime dataCalculo, DateTime dataVencimento, string usuario, out string log)
        {
            StringBuilder sbLogAuxiliar = new StringBuilder();
            StringBuilder sbLog = new StringBuilder();
            log = string.Empty;
            var listaDadosFinanciementos = BuscarParcelasFinanciamento();
            // A copy is made so that skipped parameters can be removed while the original list is
            // being iterated.
            var listaParametrosFiltradosPosProcessamento = new List<IParametroVendaFinanciamento>(parametros);

            foreach (var parametro in parametros)
            {
                // Finds the sale's financing installment by company, construction, sale and
                // installment type, and then reuses that object as the record to insert.
                var parcela = listaDadosFinanciementos.FirstOrDefault(x => x.Empresa_Prc == parametro.Empresa_pvf &&
                                                                           x.Obra_Prc == parametro.Obra_pvf &&
                                                                           x.NumVend_Prc == parametro.NumVend_pvf &&
                                                                           x.Tipo_Prc == parametro.TipoPar_pvf);

                // buscar as informações para inserir na parcela
                var valorParcela = (double)parcela.Valor_Prc;
                // The original value stays in valorParcela and is later recorded with the
                // generated installment, because Valor_Prc is overwritten by the calculated amount
                // below.
                parcela.NumCtp_prc = dadosGeracao.TipoCusta_ppf;
                // Origem_Prc takes the installment's current NumParcGer_Prc before that field is
                // replaced, which links the new installment to its source; swapping these two
                // steps would store the new number instead.
                parcela.Origem_Prc = parcela.NumParcGer_Prc;
                parcela.OrigemCusta_prc = (byte)EnumBoolean.True;
                parcela.NumParc_Prc = (int)EnumNumeroParcela.Parcela;
                parcela.TotParcGrupo_prc = (short)EnumNumeroParcela.Parcela;
                parcela.TotParc_Prc = (int)EnumNumeroParcela.Parcela;
                // Asks for the next generated-installment number for the sale, which is the
                // current highest plus one.
                parcela.NumParcGer_Prc = ConsultarNumParcGer(parametro.Empresa_pvf, parametro.Obra_pvf, parametro.NumVend_pvf);
                parcela.JurosParc_Prc = parametro.JurosParc_pvf;
                parcela.PorcSegJuros_Prc = parametro.PorcSegJuros_pvf;
                parcela.DtIdxParc_Prc = parametro.DtIdxParc_pvf;
                parcela.IdxReaj_Prc = parametro.IdxReaj_pvf;
                // Boolean parameters are converted to the byte flags the installment record uses.
                parcela.CobrarCorrecao_Prc = (byte)(parametro.CobrarCorrecao_pvf ? EnumBoolean.True : EnumBoolean.False);
                parcela.CobrarJurosAtr_Prc = (byte)(parametro.CobrarJurosAtr_pvf ? EnumBoolean.True : EnumBoolean.False);
                parcela.CobrarJurosProRataPrimeiroMes_Prc = (byte)(parametro.CobrarJurosProRataPrimeiroMes_pvf ? EnumBoolean.True : EnumBoolean.False);
                parcela.CobrarJurosProRata_Prc = (byte)(parametro.CobrarJurosProRata_pvf ? EnumBoolean.True : EnumBoolean.False);
                parcela.CobrarMulta_Prc = (byte)(parametro.CobrarMulta_pvf ? EnumBoolean.True : EnumBoolean.False);
                parcela.AmortParc_Prc = parametro.AmortParc_pvf;
                parcela.BegEndParc_Prc = parametro.BegEndParc_pvf;
                parcela.DtJurosComJuros_Prc = parametro.DtJurosComJuros_pvf;
                parcela.CarenciaAtraso_Prc = parametro.CarenciaAtraso_pvf;
                parcela.CarenciaAtrasoCorrecao_Prc = parametro.CarenciaAtrasoCorrecao_pvf;

                // Grace periods are also copied to the sale-level fields of the record.
                parcela.CarenciaAtraso_Ven = parametro.CarenciaAtraso_pvf;
                parcela.CarenciaAtrasoCorrecao_Ven = parametro.CarenciaAtrasoCorrecao_pvf;

                // When the configuration flag equals EnumBoolean.False, the bank and billing
                // standard come from the construction's billing standard instead of staying as
                // they were on the source installment.
                if (dadosGeracao.PadraoCobrancaObra_ppf == (byte)EnumBoolean.False)
                {
                    var parametroCobranca = ConsultarPadraoDeCobrancaDaObra(parametro.Empresa_pvf, parametro.Obra_pvf);
                    parcela.NumPcb_prc = parametroCobranca.Num_pcb;
                    parcela.NumeroBanco_prc = (short)parametroCobranca.NumeroBanco_pcb;
                    parcela.ContaBanco_prc = parametroCobranca.ContaBanco_pcb;
                }

                // CalcularValorParcela
                parcela.Valor_Prc = CalcularParcelaFinanciamentoPelaUltimaCompetencia(parcela, dataCalculo);

                // Only a calculated value of at least one cent is inserted, with the computed due
                // date and type "1"; anything smaller, including the zero returned on error, is
                // logged and dropped.
                if (parcela.Valor_Prc >= 0.01)
                {
                    parcela.DataPror_Prc = dataVencimento;
                    parcela.Data_Prc = dataVencimento;
                    parcela.Tipo_Prc = "1";

                    AdicionarCusta(parcela, usuario, parametro.NumParam_pvf, valorParcela, dataCalculo);
                }
                else
                {
                    // The calculated value is formatted as currency for the log.
                    sbLog.Append("\t\t" + MontaMensagemChaveParcela(parametro.Empresa_pvf, parametro.Obra_pvf, parametro.NumVend_pvf, parametro.TipoPar_pvf) + " Valor calculado: " + parcela.Valor_Prc?.ToString("c2") + "\n");
                    listaParametrosFiltradosPosProcessamento.Remove(parametro);
                }
            }

            if (!string.IsNullOrEmpty(sbLog.ToString()))
            {
                sbLogAuxiliar.AppendLine("\tAs parcelas a seguir não foram geradas devido ao valor menor que R$ 0,01:");
                sbLogAuxiliar.AppendLine(sbLog.ToString());

                log = sbLogAuxiliar.ToString();
            }

            return listaParametrosFiltradosPosProcessamento;
        }

        /// <summary>
        /// Computes the correction to charge this month: readjusted value at the calculation date
        /// minus the base value, less the correction already reached at the last generated
        /// competence. For example, base 1000, 1050 now and 1030 at the last competence gives 50 -
        /// 30 = 20.
        /// </summary>
        private double CalcularParcelaFinanciamentoPelaUltimaCompetencia(IParcelaCorrecaoDeFinanciamentoDto parcela, DateTime dataCalculo)
        {
            double result;

            try
            {
                // A base below one cent is not calculated and yields 0.
                if (parcela.Valor_Prc >= 0.01)
                {
                    var proxy = FabricaServicos.CriarInstanciaObjeto<ICorrecaoDeFinanciamentoProxy>();


                    // RowInterna identifies the installment for the proxy, which returns its
                    // readjusted value for the given dates.
                    double valorReajustado = proxy.RetornaValorReajustado(parcela.RowInterna, dataCalculo, dataCalculo, true);


                    double valorCalculado = valorReajustado - (double)parcela.Valor_Prc;
                    List<DateTime> listaCompetencia = ListarUltimaDataCompetenciaGeradaNaVenda(parcela.Empresa_Prc, parcela.Obra_Prc, parcela.NumVend_Prc);
                    double DescontarValorJaCobrado = 0;
                    // With no earlier competence nothing is discounted, so the first run charges
                    // the full correction since the base date.
                    if (listaCompetencia.Count > 0)
                    {

                        // The first date of the service list is taken and moved to day 1 of its
                        // month before reading the readjusted value there.
                        DateTime dataCompetencia = listaCompetencia.FirstOrDefault();

                        dataCompetencia = new DateTime(dataCompetencia.Year, dataCompetencia.Month, 1);
                        double valorReajustadoUltimaCompetencia = proxy.RetornaValorReajustado(parcela.RowInterna, dataCompetencia, dataCompetencia, true);
                        DescontarValorJaCobrado = valorReajustadoUltimaCompetencia - (double)parcela.Valor_Prc;
                    }

                    result = valorCalculado - DescontarValorJaCobrado;
                }
                else
                {
                    result = 0;
                }
            }
            catch (Exception)
            {
                result = 0;
            }

            return result;
        }

        /// <summary>
        /// Loads all existing financing installments once, so the generation loop searches them in
        /// memory.
        /// </summary>
        private List<IParcelaCorrecaoDeFinanciamentoDto> BuscarParcelasFinanciamento()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().BuscarParcelasFinanciamento().ToList();
            }
        }

        /// <summary>
        /// Inserts the receivable installment and its generated-installment record in one
        /// transaction, so either both are saved or neither is.
        /// </summary>
        private void AdicionarCusta(IParcelaCorrecaoDeFinanciamentoDto parcela, string usuario, int numParam, double valorFinanciamento, DateTime dataCalculo)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ICorrecaoDeFinanciamentoService>();
                uow.Begin();
                service.AdicionarParcelaContasReceber(parcela);
                service.AdicionarParcelaParcFinGerada(parcela, usuario, numParam, valorFinanciamento, dataCalculo);

                uow.Commit();
            }
        }

        /// <summary>
        /// Returns the next free generated-installment number for the sale: the service's current
        /// value plus one.
        /// </summary>
        private int ConsultarNumParcGer(short empresa, string obra, int venda)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarNumParcGer(empresa, obra, venda) + 1;
            }
        }

        /// <summary>
        /// Reads the billing standard (bank, account and number) of a construction, used when the
        /// configuration flag is off.
        /// </summary>
        private IParametroCobranca ConsultarPadraoDeCobrancaDaObra(short empresa, string obra)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().ConsultarPadraoDeCobrancaDaObra(empresa, obra);
            }
        }

        /// <summary>
        /// Builds the key text that identifies a sale and installment type in every log section.
        /// </summary>
        private string MontaMensagemChaveParcela(short empresa, string obra, int venda, string tipoParcela)
        {
            return $"Empresa : {empresa}, obra: {obra}, venda: {venda}, parcelas do tipo: {tipoParcela}.";
        }

        /// <summary>
        /// Returns competence dates already generated for the sale;
        /// CalcularParcelaFinanciamentoPelaUltimaCompetencia uses only the first.
        /// </summary>
        private List<DateTime> ListarUltimaDataCompetenciaGeradaNaVenda(short empresa, string obra, int numVenda)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<ICorrecaoDeFinanciamentoService>().ListarUltimaDataCompetenciaGeradaNaVenda(empresa, obra, numVenda);
            }
        }
    }
}
