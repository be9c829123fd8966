/*
 * Runs a loopback TCP server that exposes sales calculations, bank-billing remittance, report
 * queries and environment setup through a one-line JSON protocol. Main binds the first free port
 * from the configured starting value, prints that port, and then accepts connections one at a
 * time. Each connection carries one RequestDto line: modelIndex and methodIndex pick a case in the
 * local function GetBody, and the parameter string is deserialized into that case's model. GetBody
 * calls the shared VendasWorkSpace members, BoletoFunctions or AmbienteUAU, stores the result as a
 * string Body, and Main serializes the returned ResultAction back on the same connection. An
 * AmbienteUAU request creates the AplicativoUAU instance, so it must come before any remittance
 * generation, and a background task stops the listener after about 30 seconds.
 */
using ADODB;
using Newtonsoft.Json;
using ParcelasTemp;
using ParcelasTempModels;
using ParcelasTempModels.Models.CobrancaBancaria;
using ParcelasTempModels.Models.RelDemonstrativo;
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading.Tasks;

namespace ParcelasTempProxy {
    class Program {
        /// <summary>
        /// Single-threaded request loop: requests are handled strictly one after another, so the
        /// objects captured by GetBody (app, boletoUAU and the workspace members) are never used by
        /// two requests at once.
        /// </summary>
        static void Main(string[] args) {
            var isRestart = false;

            // The workspace and the helper objects below are created once per process and captured
            // by GetBody, so any state they keep carries over from one request to the next.
            VendasWorkSpace _vendasWorkSpace = new VendasWorkSpace();

            var calculoVendas = _vendasWorkSpace.CalculoVendas;
            var proxy = _vendasWorkSpace.ParcelasTempProxy;
            var boletoUAU = new BoletoFunctions();
            var ambiente = new AmbienteUAU();

            // Stays null until the first AmbienteUAU request builds it inside GetBody; the
            // remittance case reads it without a null check.
            AplicativoUAU app = null;

            TcpListener listener = null;

            // Tries ports upward from the PortaParcelasTempProxy setting, or 8900 when it is
            // absent, and stops before 65535. For example, with the setting at 8900 and 8900
            // already taken, Start throws, the loop continues, and 8901 is tried. A setting that
            // is not a number makes Int32.Parse throw before any port is tried.
            for (Int32 port = Int32.Parse(System.Configuration.ConfigurationManager.AppSettings["PortaParcelasTempProxy"] ?? "8900"); port < 65535; port++) {
                try {
                    listener = new TcpListener(IPAddress.Loopback, port);
                    listener.Start();
                    // Announces the bound port on standard output with a "<p>" prefix, for example
                    // "<p>8901", so whatever launched the process can find where to connect.
                    Console.WriteLine("<p>" + port.ToString());
                } catch (Exception) {
                    // When Start fails the loop moves to the next port; if every port fails,
                    // listener is left holding the last instance that never started, and
                    // AcceptTcpClient below then throws.
                    continue;
                }
                // Reached only after Start succeeded, so the first port that binds is kept.
                break;
            }

            // Fire-and-forget timer that calls Stop on the listener roughly every 30 seconds (5 ms
            // plus 30000 ms per pass).
            Task.Run(async () => {
                while (true) {
                    await Task.Delay(5); // Tempo para rodar o look do net.Start
                    await Task.Delay(30000);
                    // Stop closes the listening socket. A blocked or later AcceptTcpClient then
                    // throws, and because the accept sits outside the try block, that exception
                    // leaves Main and ends the process about 30 seconds after startup, whether or
                    // not requests are arriving.
                    listener.Stop();
                }
            });

            while (!isRestart) {

                // Each connection serves exactly one request. The using blocks dispose the client,
                // stream, reader and writer when the iteration ends, including after the continue
                // below. AutoFlush makes every Write reach the socket right away.
                using (TcpClient client = listener.AcceptTcpClient())
                using (NetworkStream stream = client.GetStream())
                using (StreamReader reader = new StreamReader(stream, Encoding.UTF8))
                using (StreamWriter writer = new StreamWriter(stream, Encoding.UTF8) { AutoFlush = true }) {

                    // Only the first line is read, so the whole JSON request must be on one line.
                    // ReadLine returns null if the client closes the connection without sending
                    // one.
                    string request = reader.ReadLine();

                    // An empty, blank or missing request gets no reply; the connection is simply
                    // closed by the using blocks.
                    if (String.IsNullOrWhiteSpace(request))
                        continue;

                    try {
                        // Any failure from here on, such as malformed JSON, an unknown index or an
                        // exception inside a called routine, is caught below and sent back as a
                        // failed ResultAction instead of ending the loop.
                        RequestDto requestDto = (RequestDto)JsonConvert.DeserializeObject(request, typeof(RequestDto));

                        // The parameter field is itself a JSON string, which GetBody deserializes
                        // a second time into the model type chosen by the indexes.
                        ResultAction result = GetBody(requestDto.modelIndex, requestDto.methodIndex, requestDto.parameter);

                        // The success reply is written without a trailing newline, while the error
                        // reply below uses WriteLine.
                        writer.Write(Newtonsoft.Json.JsonConvert.SerializeObject(result));

                    } catch (Exception ex) {
                        // The failure reply carries both the exception message and its stack trace
                        // in Message.
                        ResultAction result = new ResultAction {
                            Success = false,
                            Message = ex.Message + " " + ex.StackTrace
                        };
                        writer.WriteLine(Newtonsoft.Json.JsonConvert.SerializeObject(result));
                    }
                }
            }

            // Local function that maps the two indexes to one call and captures Main's locals. It
            // never returns a failure itself: any problem is thrown and turned into a failed reply
            // by Main's catch. A parameter that deserializes to null makes the field reads throw,
            // which is reported the same way.
            ResultAction GetBody(int modelIndex, int methodIndex, string parameter) {
                var response = new ResultAction();

                // Success is set to true only at the end, after the chosen case completed without
                // throwing.
                response.Success = false;

                switch (modelIndex) {
                    // This model index is accepted but does no work: the reply has a null Body and
                    // Success true.
                    case (int)ModelsIndex.RelatorioClassificationIndex:
                        response.Body = null;

                        break;

                    case (int)ModelsIndex.CalculoVendasClassificationIndex:

                        switch (methodIndex) {
                            case (int)CalculoVendasIndex.BuscaConfigDescontoPorAntecipacao: {
                                    var Params = (BuscaConfigDescontoPorAntecipacaoModel)JsonConvert.DeserializeObject(parameter, typeof(BuscaConfigDescontoPorAntecipacaoModel));

                                    // The recordset is passed by reference only to satisfy the
                                    // signature; whatever the routine places in it is discarded,
                                    // and only the return value is sent back.
                                    ADODB.Recordset RegGerDados = null;

                                    response.Body = calculoVendas.BuscaConfigDescontoPorAntecipacao(Params.LngEmpresa, ref RegGerDados).ToString();
                                    break;
                                }

                            case (int)CalculoVendasIndex.CalculaCorrecaoAtraso: {
                                    var Params = (CalculaCorrecaoAtrasoModel)JsonConvert.DeserializeObject(parameter, typeof(CalculaCorrecaoAtrasoModel));

                                    // Copies into locals because ref arguments need variables.
                                    // After the call only Param21 (the late-payment correction
                                    // value) is returned; the new values of Param14, Param17 and
                                    // Param22 are not sent back.
                                    var Param21 = Params.DblValorCorrecaoAtr;
                                    var Param1 = Params.DtmDataRecebimento;
                                    var Param2 = Params.DtmDataVencimento;
                                    var Param3 = Params.DblValorParcela;
                                    var Param4 = Params.StrIdxParc;
                                    var Param5 = Params.StrTipoIdx;
                                    var Param6 = Params.BlnComPlano;
                                    var Param7 = Params.VetPlanoIdx;
                                    var Param8 = Params.IntRetroagir;
                                    var Param9 = Params.IntGrupoIdx;
                                    var Param10 = Params.IntCarencia;
                                    var Param14 = Params.DblValorIdxCorrecaoAtr;
                                    var Param11 = Params.BytTpVldFer;
                                    var Param12 = Params.IntCodEmp;
                                    var Param13 = Params.StrCodObr;
                                    var Param15 = Params.BlnCorrProRata;
                                    var Param16 = Params.BytTipoIdx;
                                    var Param17 = Params.VetCalculoDetalhado;
                                    var Param18 = Params.BlnCorrecaoCrescente;
                                    var Param19 = Params.BytTipoCorrecao;
                                    var Param20 = Params.BlnCorrecaoAtrasoPerson;
                                    var Param22 = Params.BlnTemIndiceData;

                                    // Arguments go in by name order of the locals, not by number:
                                    // Param21 comes first and Param14 twelfth, which is why the
                                    // numbering looks out of order.
                                    calculoVendas.CalculaCorrecaoAtraso(
                                        ref Param21,
                                        Param1,
                                        Param2,
                                        Param3,
                                        Param4,
                                        Param5,
                                        Param6,
                                        Param7,
                                        Param8,
                                        Param9,
                                        Param10,
                                        ref Param14,
                                        Param11,
                                        Param12,
                                        Param13,
                                        Param15,
                                        Param16,
                                        ref Param17,
                                        Param18,
                                        Param19,
                                        Param20,
                                        ref Param22,
                                        Params.DtmBaseResiduo,
                                        Params.DtmPrimeiroReajuste
                                    );

                                    // The reply body is the correction value after the routine
                                    // updated it through ref, formatted with ToString and the
                                    // current culture.
                                    response.Body = Param21.ToString();

                                    break;
                                }

                            case (int)CalculoVendasIndex.CalcularDescontoAntecipacaoParcela: {
                                    var Params = (CalcularDescontoAntecipacaoParcelaModel)JsonConvert.DeserializeObject(parameter, typeof(CalcularDescontoAntecipacaoParcelaModel));

                                    response.Body = calculoVendas.CalcularDescontoAntecipacaoParcela(
                                        Params.DblValor,
                                        Params.BlnAntecipado,
                                        Params.DtmCalculo,
                                        Params.LngEmpresa,
                                        Params.StrObra,
                                        Params.LngNumVenda,
                                        Params.IntNumparc,
                                        Params.IntNumParcGer,
                                        Params.StrTipoParc,
                                        Params.DtmVencimento,
                                        Params.DtmProrrogacao,
                                        Params.IntTotalParaQuitacao,
                                        Params.IntTotalParcelasSelecionadas
                                    ).ToString();

                                    break;
                                }

                            case (int)CalculoVendasIndex.CalculaTotJuros: {
                                    var Params = (CalculaTotJurosModel)JsonConvert.DeserializeObject(parameter, typeof(CalculaTotJurosModel));
                                    response.Body = calculoVendas.CalculaTotJuros(Params.StrObra, Params.StrNumVenda, Params.LngEmpresa, Params.IntNumparc, Params.IntNumParcGer, Params.IntTipoParcela, Params.BytTipoConsulta).ToString();

                                    break;
                                }

                            case (int)CalculoVendasIndex.CalculoPrincJurosPriceRecebido: {
                                    var Params = (CalculoPrincJurosPriceRecebidoModel)JsonConvert.DeserializeObject(parameter, typeof(CalculoPrincJurosPriceRecebidoModel));

                                    // Principal and interest go in by ref. The updated values are
                                    // written back into the same model, and the whole model is
                                    // serialized as the Body, so the caller receives its own
                                    // request with these two fields replaced.
                                    double Param7 = Params.DblPrincReal;
                                    double Param8 = Params.DblJurosReal;

                                    // The first argument is always passed as null here, so this
                                    // path depends on the routine working without that object.
                                    calculoVendas.CalculoPrincJurosPriceRecebido(null,
                                                                                 Params.BlnJurContrato,
                                                                                 ref Param7,
                                                                                 ref Param8);
                                    Params.DblPrincReal = Param7;
                                    Params.DblJurosReal = Param8;
                                    response.Body = JsonConvert.SerializeObject(Params);
                                    break;
                                }

                            case (int)CalculoVendasIndex.consultaconfiggerais2: {
                                    var Params = (Consultaconfiggerais2Model)JsonConvert.DeserializeObject(parameter, typeof(Consultaconfiggerais2Model));

                                    response.Body = calculoVendas.consultaconfiggerais2();

                                    break;
                                }

                            case (int)CalculoVendasIndex.ConsultarParcelasTitularIncluirSPC: {
                                    var Params = (ConsultarParcelasTitularIncluirSPCModel)JsonConvert.DeserializeObject(parameter, typeof(ConsultarParcelasTitularIncluirSPCModel));

                                    // Uses the workspace proxy rather than calculoVendas; both
                                    // come from the same VendasWorkSpace created in Main. The
                                    // result is assigned directly, so the routine's return value
                                    // is used as the string Body.
                                    response.Body = proxy.ConsultarParcelasTitularIncluirSPC(
                                        Params.IntAtrasoNouMaisDias,
                                        Params.IntAtrasoNaNDiasInicio,
                                        Params.IntAtrasoNaNDiasFim,
                                        Params.IntMaiorAtrasoNDias,
                                        Params.IntQtdeParcelasAtrasadas,
                                        Params.BlnfiltrarPorTitularPrincipal,
                                        Params.StrTitular,
                                        Params.StrEmpObr,
                                        Params.BlnNaoBuscaCustas
                                    );
                                    break;
                                }

                            case (int)CalculoVendasIndex.ConverterSngDbl: {
                                    var Params = (ConverterSngDblModel)JsonConvert.DeserializeObject(parameter, typeof(ConverterSngDblModel));

                                    // The converted value is assigned straight to Body, without a
                                    // ToString call.
                                    response.Body = calculoVendas.ConverterSngDbl(Params.VntValor);

                                    break;
                                }

                            case (int)CalculoVendasIndex.InserirDescontoParcelaAntecipacao: {
                                    var Params = (InserirDescontoParcelaAntecipacaoModel)JsonConvert.DeserializeObject(parameter, typeof(InserirDescontoParcelaAntecipacaoModel));

                                    // Returns the proxy's discount value formatted with ToString.
                                    response.Body = proxy.InserirDescontoParcelaAntecipacao(
                                        Params.DblValorParc,
                                        Params.DtCalculo,
                                        Params.DtVencimento,
                                        Params.DtInicioJuros,
                                        Params.BytTipoCalc,
                                        Params.DblPorcVlrDesc,
                                        Params.BlnHabitaSe,
                                        Params.StrObra,
                                        Params.IntEmpresa).ToString();
                                    break;
                                }

                            case (int)CalculoVendasIndex.InserirDescontoParcelaGeral: {
                                    var Params = (InserirDescontoParcelaGeralModel)JsonConvert.DeserializeObject(parameter, typeof(InserirDescontoParcelaGeralModel));

                                    response.Body = calculoVendas.InserirDescontoParcelaGeral(
                                        Params.DblValorParc,
                                        Params.DblPorcVlrDesc).ToString();
                                    break;
                                }

                            case (int)CalculoVendasIndex.MontaTabelaTemporariaAReceber: {
                                    var Params = (MontaTabelaTemporariaAReceberModel)JsonConvert.DeserializeObject(parameter, typeof(MontaTabelaTemporariaAReceberModel));

                                    // The call's effect is what matters here: Body is never
                                    // assigned in this case, so the reply carries the ResultAction
                                    // default Body with Success true.
                                    calculoVendas.MontaTabelaTemporariaAReceber(
                                        Params.StrEmpresaObra,
                                        Params.BlnReaj,
                                        Params.BlnAntecipado,
                                        Params.StrNomeTab,
                                        Params.DtmDataReaj,
                                        Params.DtmDataIni,
                                        Params.DtmDataFim,
                                        Params.BlnSomaResiduo,
                                        Params.BytQualData,
                                        Params.StrNumVenda,
                                        Params.StrNomeCliente,
                                        Params.BlnProUau,
                                        Params.BlnUsaDataProrrogacao,
                                        Params.BlnDtVenc,
                                        Params.StrFiltroComplementar,
                                        Params.BytPropostaVenda
                                    );
                                    break;
                                }

                            case (int)CalculoVendasIndex.PreencherDadosRelatorioCorFin: {
                                    var Params = (PreencherDadosRelatorioCorFinModel)JsonConvert.DeserializeObject(parameter, typeof(PreencherDadosRelatorioCorFinModel));

                                    // Passed by ref because the routine may change it, but the
                                    // changed index type is not returned; only the routine's
                                    // return value becomes the Body.
                                    var Param1 = Params.BytTipoIndice;

                                    ADODB.Recordset RegGerDados = null;

                                    response.Body = proxy.PreencherDadosRelatorioCorFin(
                                        Params.LngEmpresa,
                                        Params.StrObra,
                                        Params.LngVenda,
                                        ref Param1,
                                        Params.DtmDataCalculo,
                                        Params.DtmDataDaVenda,
                                        Params.StrDataFinanciamento,
                                        Params.DblValorPreFinanciamento,
                                        ref RegGerDados
                                    ).ToString();

                                    break;
                                }
                            case (int)CalculoVendasIndex.RetornaConsultaRecebidasRetornaVlParc: {
                                    var Params = (RetornaConsultaRecebidasRetornaVlParcModel)JsonConvert.DeserializeObject(parameter, typeof(RetornaConsultaRecebidasRetornaVlParcModel));

                                    // The result is assigned directly as the Body string.
                                    response.Body = calculoVendas.RetornaConsultaRecebidasRetornaVlParc(Params.DblValorPrincipal);

                                    break;
                                }
                            case (int)CalculoVendasIndex.RetornaValorDaParcela: {
                                    var Params = (RetornaValorDaParcelaModel)JsonConvert.DeserializeObject(parameter, typeof(RetornaValorDaParcelaModel));

                                    // Every value the routine can update is copied into a local
                                    // and passed by ref, with Param5 starting as null. Only the
                                    // method's return value is sent back, so any changes the
                                    // routine makes through these references stay inside this
                                    // case.
                                    XArrayObject.XArray Param5 = null;
                                    var Param12 = Params.DblJurosParcela;
                                    var Param13 = Params.DblCorrecao;
                                    var Param14 = Params.DblJuroAtraso;
                                    var Param15 = Params.DblMulta;
                                    var Param16 = Params.StrCampoValor;
                                    var Param17 = Params.DblTxJuros;
                                    var Param18 = Params.DblTxCorrecao;
                                    var Param19 = Params.DblTxJuroAtra;
                                    var Param20 = Params.DblTxMulta;
                                    var Param21 = Params.DblCorrecaoNObrig;
                                    var Param22 = Params.DblTxCorrecaoNObrig;
                                    var Param23 = Params.DblResiduo;
                                    var Param25 = Params.DblDescAdiantamento;
                                    var Param26 = Params.DblCorrecaoAtr;
                                    var Param27 = Params.DblTxCorrecaoAtr;
                                    var Param28 = Params.DblCorrecaoEmb;
                                    var Param29 = Params.DblTxCorrecaoEmb;
                                    var Param30 = Params.BlnPeriodoAniversContr;
                                    var Param31 = Params.DblPrincReal;
                                    var Param32 = Params.DblJurosReal;
                                    var Param33 = Params.DblTaxaBoleto;
                                    var Param34 = Params.DblValorIndice;
                                    var Param35 = Params.DblValDescontoCusta;
                                    var Param36 = Params.DblValDescImposto;
                                    var Param37 = Params.DlbJurosAtrResiduo;
                                    var Param38 = Params.DlbMultaResiduo;
                                    var Param39 = Params.VetCalculoDetalhado;
                                    var Param40 = Params.BlnTemIndiceData;

                                    // The first and fifth arguments are always null on this path,
                                    // and the calculation relies on the other values from the
                                    // request model.
                                    response.Body = calculoVendas.RetornaValorDaParcela(
                                        null,
                                        Params.DtmDataRec,
                                        ref Param5,
                                        Params.BlnComPlano,
                                        null,
                                        ref Param12,
                                        ref Param13,
                                        ref Param14,
                                        ref Param15,
                                        ref Param16,
                                        ref Param17,
                                        ref Param18,
                                        ref Param19,
                                        ref Param20,
                                        ref Param21,
                                        ref Param22,
                                        ref Param23,
                                        Params.DtmCorrecao,
                                        Params.BlnValorPresente,
                                        ref Param25,
                                        ref Param26,
                                        ref Param27,
                                        ref Param28,
                                        ref Param29,
                                        ref Param30,
                                        ref Param31,
                                        ref Param32,
                                        ref Param33,
                                        ref Param34,
                                        ref Param35,
                                        ref Param36,
                                        ref Param37,
                                        ref Param38,
                                        ref Param39,
                                        ref Param40).ToString();

                                    break;
                                }

                            default:
                                // Unknown method indexes throw, and Main's catch turns them into a
                                // failed reply with this message.
                                throw new Exception("Método index não implementado no modelo CalculoVendas.");
                        }

                        break;

                    case (int)ModelsIndex.GerarRemessaCobrancaBancariaClassificationIndex:

                        switch (methodIndex) {
                            case (int)GerarRemessaCobrancaBancariaIndex.GerarRemessaCobrancaWebServer: {
                                    var Params = (GerarRemessaCobrancaWebServerModel)JsonConvert.DeserializeObject(parameter, typeof(GerarRemessaCobrancaWebServerModel));

                                    // The generated remittance is returned as the Body; the two
                                    // checks below can still replace it with an error or with
                                    // pending events.
                                    response.Body = proxy.GerarRemessaCobrancaWebServer(
                                        Params.vetChavesParcelas,
                                        Params.dtmDataCalculo,
                                        Params.blnAntecipado,
                                        Params.blnComReajuste,
                                        Params.blnBoletoExpirado,
                                        Params.bytBoletoCarne,
                                        Params.blnBolSacadoDet,
                                        Params.blnCarneTresVias,
                                        Params.blnNaoValidarDados,
                                        Params.blnResiduo,
                                        Params.blnUsarPadraoBolAvuldo,
                                        Params.blnAgruparParcelas,
                                        Params.blnAgruparVendas,
                                        Params.strLocalArquivos,
                                        Params.bytPropostaVenda,
                                        Params.dblValorParcial,
                                        Params.padraoCobranca,
                                        Params.excluirBoletosExistentes,
                                        Params.reaproveitarBoleto,
                                        Params.valTaxaBoletoReaproveitado
                                    );

                                    // Reads app without a null check, so an AmbienteUAU request
                                    // must have run earlier in this process; otherwise this line
                                    // throws and the request fails. When the application reports
                                    // errors, its error message becomes the failure text.
                                    if (app.OcorreuErros)
                                        throw new Exception("Error:" + app.Erros.Message);

                                    // When the remittance produced no text but the boleto helper
                                    // recorded events, those events are returned with an "evento:"
                                    // prefix. This works because the same boletoUAU instance was
                                    // handed to the environment setup earlier.
                                    if (String.IsNullOrEmpty(response.Body) && boletoUAU.ExisteEvento)
                                        response.Body = "evento:" + boletoUAU.Eventos;
                                    break;
                                }
                            case (int)GerarRemessaCobrancaBancariaIndex.AlterarDataVencimentoBoleto: {
                                    var Params = (AlterarDataVencimentoBoletoModel)JsonConvert.DeserializeObject(parameter, typeof(AlterarDataVencimentoBoletoModel));

                                    // Returns the proxy's result for the due-date change directly
                                    // as the Body.
                                    response.Body =
                                        proxy.AlterarDataVencimentoBoleto(Params.seuNumeroBoleto, Params.lngBanco, Params.lngEmpresa, Params.strNovaDataVencimento);
                                    break;
                                }

                            default:
                                throw new Exception("Método index não implementado no modelo CobrancaBancaria.");
                        }

                        break;
                    case (int)ModelsIndex.RelDemonstrativoClassificationIndex:

                        switch (methodIndex) {
                            // This model is dispatched with the CalculoVendasDemonstrativoIndex
                            // values, so its method numbers follow that enum and not
                            // CalculoVendasIndex.
                            case (int)CalculoVendasDemonstrativoIndex.PreencheVetRelCabecalho: {

                                    var Params = (PreencheVetRelCabecalhoModel)JsonConvert.DeserializeObject(parameter, typeof(PreencheVetRelCabecalhoModel));

                                    response.Body = proxy.PreencheVetRelCabecalho(Params.StrEmpVenda, Params.StrObra, Params.StrNumVenda, Params.BlnNomeFantaisa);
                                    break;
                                }
                            case (int)CalculoVendasDemonstrativoIndex.ConsultarParcelasRelDemonstrativo: {
                                    var Params = (ConsultarParcelasRelDemonstrativoModel)JsonConvert.DeserializeObject(parameter, typeof(ConsultarParcelasRelDemonstrativoModel));

                                    // Thirteen filter values are forwarded in the order the proxy
                                    // signature expects, and the proxy's result becomes the Body.
                                    response.Body = proxy.ConsultarParcelasRelDemonstrativo(Params.LngEmpresa, Params.StrObra, Params.LngNumVenda, Params.StrTiposParcela, Params.BlnMostrarAPagar, Params.BlnPrincJuros, Params.BlnDescPorAdiantamento, Params.BlnAntecipacao, Params.BlnOcultaPrefCustas, Params.DtDataCalculo, Params.BlnDtDeposito, Params.BlnOcultarPago, Params.DesconsiderarParcelasVendaCarteira);
                                    break;
                                }

                            default:
                                throw new Exception("Método index não implementado no modelo RelDemonstrativo.");
                        }

                        break;
                    case (int)ModelsIndex.RelDemonstrativoIRPFClassificationIndex:

                        switch (methodIndex) {
                            // Demonstrative IRPF methods are numbered by DemonstrativoIRPFIndex.
                            case (int)DemonstrativoIRPFIndex.ConsultarValoresPagosIRPF: {
                                    var Params = (ConsultarValoresPagosIRPFModel)JsonConvert.DeserializeObject(parameter, typeof(ConsultarValoresPagosIRPFModel));

                                    response.Body = proxy.ConsultarValoresPagosIRPF(Params.obras, Params.DataVisao, Params.TiposParcelas);
                                    break;
                                }
                            case (int)DemonstrativoIRPFIndex.MontaDadosParcelaRecebida: {
                                    var Params = (MontaDadosParcelaRecebidaModel)JsonConvert.DeserializeObject(parameter, typeof(MontaDadosParcelaRecebidaModel));

                                    response.Body = proxy.MontaDadosParcelaRecebida(Params.obras, Params.anoBase, Params.TiposParcelas);
                                    break;
                                }

                            default:
                                throw new Exception("Método index não implementado no modelo Demonstrativo IRPF.");
                        }

                        break;
                    default:
                        // Model indexes that match no case throw here. Because C# matches cases by
                        // value and not by position, the AmbienteUAU case written after this
                        // default is still reached.
                        throw new Exception("Model index não encontrado.");

                    // Sets up the environment and must be sent before any remittance request,
                    // since it is the only place that creates app.
                    case (int)ModelsIndex.AmbienteUAU: {
                            var Params = (ConfigurarAmbienteWebServerModel)JsonConvert.DeserializeObject(parameter, typeof(ConfigurarAmbienteWebServerModel));

                            // app is built once, from the login in the first AmbienteUAU request.
                            // Later requests reuse that instance even if they send a different
                            // usrLoginLocal.
                            if (app == null) {
                                app = new AplicativoUAU(Params.usrLoginLocal);
                            }

                            // Each call builds a new RotinasGeral but reuses the shared app and
                            // boletoUAU, which links the environment to the objects the remittance
                            // case inspects later. The result is returned as its ToString text.
                            response.Body = ambiente.ConfigurarAmbienteWebServer(
                                Params.strStringConexao,
                                Params.usrLoginLocal,
                                Params.strSenhaRole,
                                app,
                                new RotinasGeral(),
                                boletoUAU
                            ).ToString();
                            break;
                        }
                }

                // Reached only when the selected case returned normally, so every reply built here
                // reports Success true, even when Body was never set.
                response.Success = true;

                return response;
            }
        }
    }
}
