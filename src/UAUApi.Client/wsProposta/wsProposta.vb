' A client for the proposal routes of a REST API. Each public method copies its arguments into a
' request model, sends that model, and converts the reply into a Boolean, number, date, string,
' list or DataSet. Every call uses the same inherited members in the same order: set Resource to a
' "Proposta\..." route, attach a body with AddJsonBody (three lookups skip this step), run
' req.Execute(Me), then test response.StatusCode. A 200 reply is deserialized with Newtonsoft.Json
' or JsonConvertCustom. Any other status becomes an exception from WebApiException.CriarException;
' ValidaPersonalizacao is the only method that turns some non-OK replies into a False result.
' GravarProposta is the largest path: it flattens a DataSet of named tables into one request graph
' before a single send.
Imports System.Net
Imports UAUApi.Models
Imports RestSharp
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta
Imports UAUApi.Models.ProdutoServico
Imports UAUApi.Models.ComissaoHierarquia

Namespace wsProposta
    ''' <summary>
    ''' Gets Resource, AddJsonBody and req from UAUApiServRequest and declares no fields of its own.
    ''' Per-call state therefore lives in those inherited members, and every method reassigns
    ''' Resource before it executes.
    ''' </summary>
    Public Class wsProposta
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token unchanged to the base constructor. Nothing else is
        ''' prepared here, so every later call depends on what the base stored from these two
        ''' values.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Asks the server whether the person identified by intCodPes may register a proposal for
        ''' the given empresa and obra. Configuracao_cfg is forwarded untouched, and the result is
        ''' whatever Boolean the 200 body holds.
        ''' </summary>
        Public Function VerificaPermissaoVendedorCadastroProposta(ByVal intEmpresa As Integer, ByVal strObra As String,
                                                                  ByVal intCodPes As Integer,
                                                                  ByVal Configuracao_cfg As String) As Boolean
            ' The response variable is declared before Try and assigned only inside it. No code
            ' after the Try reads it.
            Dim response As RestResponse = Nothing
            Try
                ' The route has to be set before req.Execute(Me), because Execute receives this
                ' instance and the route is part of its state. The backslash separator is kept
                ' exactly as written in every method.
                Resource = "Proposta\VerificaPermissaoVendedorCadastroProposta"
                Dim request = New VerificaPermissaoVendedorCadastroPropostaRequest

                request.empresa = intEmpresa
                request.obra = strObra
                request.cod_pes = intCodPes
                request.configuracao_cfg = Configuracao_cfg

                ' Attaches the request as the JSON body only after all four fields are filled.
                ' Execute comes next, so anything assigned after this point would not be part of
                ' this call.
                AddJsonBody(request)
                response = req.Execute(Me)

                ' Only HTTP 200 counts as success. If a 200 body is not a JSON Boolean,
                ' DeserializeObject throws, and that error propagates like any other.
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Boolean = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                    Return retorno
                Else
                    ' Every non-OK status, 4xx validation replies included, becomes an exception
                    ' built from the whole response instead of a False result.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                ' A bare Throw rethrows the caught exception with its original stack trace.
                ' Callers therefore see the same WebApiException, transport error or JSON error
                ' that was raised inside the Try.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns an integer contract-type code for a unit identified by company, product and
        ''' personalisation number. ConsultarTipoContratoUnidade further down calls a different
        ''' route with a different request type and field names, so the two methods cannot be
        ''' swapped.
        ''' </summary>
        Public Function ConsultaTipoContratoUnidade(ByVal intEmpresa As Integer, ByVal intProduto As Integer,
                                                    ByVal intNumPersonal As Integer) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultaTipoContratoUnidade"
                Dim request = New ConsultaTipoContratoUnidadeRequest
                request.empresa = intEmpresa
                request.produto = intProduto
                request.num_personal = intNumPersonal
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body must be a JSON integer; text or a decimal that does not fit
                    ' Integer makes DeserializeObject throw.
                    Dim retorno As Integer = JsonConvert.DeserializeObject(Of Integer)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' msgRet is ByRef, but only its incoming value is copied into msg_ret. The method never
        ''' assigns it, so no message comes back through this parameter; the outcome is only the
        ''' Boolean from the 200 body.
        ''' </summary>
        Public Function ValidarRestOcorrenciaVinculo(ByVal restricao As Int16, ByVal chave As String, ByVal empresa As Int16, ByRef msgRet As String) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ValidarRestOcorrenciaVinculo"
                Dim request = New ValidarRestOcorrenciaVinculoRequest

                request.restricao = restricao
                request.chave = chave
                request.empresa = empresa
                ' Whatever text the caller holds in msgRet is sent to the server as msg_ret.
                request.msg_ret = msgRet

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Boolean = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one GravarPropostaRequest from the tables of dsDadosProposta, posts it to
        ''' GravarPropostaUAUWeb and returns the integer in the 200 body. Every table named below
        ''' must exist: DataTableCollection returns Nothing for an unknown name, so reading .Rows
        ''' would throw before anything is sent. The DataSet is passed ByRef but is only read.
        ''' </summary>
        Public Function GravarProposta(ByRef dsDadosProposta As DataSet) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\GravarPropostaUAUWeb"
                Dim request = New GravarPropostaRequest
                ' Only one Proposta header object is created. The loop below writes into this same
                ' instance for each row of the Proposta table, so if there are several rows, the
                ' last row's values are sent.
                request.proposta = New Models.Proposta.Proposta

                With request.proposta
                    ' Columns are read by name, and a missing column makes the DataRow indexer
                    ' throw ArgumentException. Only the columns read through IsDBNull guards
                    ' tolerate nulls; in those cases the model property keeps its default.
                    For Each dr As DataRow In dsDadosProposta.Tables("Proposta").Rows
                        .numProposta = dr("NumProp_pven")
                        .codigoEmpresa = dr("Empresa_pven")
                        ' ToString turns Obra_pven into text. A DBNull becomes an empty string
                        ' instead of failing, and the user columns below are read the same way.
                        .codigoObra = dr("Obra_pven").ToString
                        .codigoCliente = dr("NumPptCliente_pven")
                        .codigoVendedor = dr("CodPesVendedor_pven")
                        .valorTotalProposta = dr("ValorTot_pven")
                        .juros = dr("Juros_pven")
                        .multa = dr("Multa_pven")
                        .desconto = dr("Desconto_pven")
                        .acrescimo = dr("Acrescimo_pven")
                        .periodoValidade = dr("Periodo_pven")
                        .usuarioCadastro = dr("UsrCad_pven").ToString
                        ' CDate converts the stored value to a Date, and Format then turns it back
                        ' into text. dataCadastro and dataProposta therefore go out as strings,
                        ' while the approval, cancellation and confirmation dates below are
                        ' assigned as raw column values.
                        .dataCadastro = Format(CDate(dr("DataCad_pven")), "")
                        .dataProposta = Format(CDate(dr("DataProposta_pven")), "")
                        .usurAprovouProposta = dr("UsrAprov_pven").ToString
                        ' Approval, cancellation and confirmation dates are optional. A DBNull
                        ' means the property is never assigned and keeps its default.
                        If Not IsDBNull(dr("DataAprov_pven")) Then
                            .dataAprovouProposta = dr("DataAprov_pven")
                        End If
                        .usrCancelouProposta = dr("UsrCancel_pven").ToString
                        If Not IsDBNull(dr("DataCancel_pven")) Then
                            .datacancelamentoProposta = dr("DataCancel_pven")
                        End If
                        .usrConfirmouProposta = dr("UsrConf_pven").ToString
                        If Not IsDBNull(dr("DataConf_pven")) Then
                            .dataConfirmacaoProposta = dr("DataConf_pven")
                        End If
                        .statusAprovacaoProposta = dr("StatusAprov_pven")
                        .statusProposta = dr("Status_pven")
                        .planoIndexador = dr("PlanoIndexador_pven")
                        .jurosContrato = dr("JurContrato_pven")
                        .reajusteAnual = dr("ReajusteAnual_pven")
                        .gerarResiduo = dr("GerarResiduo_pven")
                        .qtdeDiasCarenciaAtraso = dr("CarenciaAtraso_pven")
                        .numMesRetroagirIdx = dr("RetroagirIdx_pven")
                        ' DataBaseResiduo_pven and the columns around it are assigned without a
                        ' null check, so each must hold a value the target property accepts.
                        .dataBaseResiduo = dr("DataBaseResiduo_pven")
                        .correcaoAtraso = dr("CorrecaoAtr_pven")
                        .correcaoProRata = dr("CorrecaoProRata_pven")
                        .cobrarTaxaBoleto = dr("CobrarTaxaBol_pven")
                        .valorProvisaoCurtoPrazo = dr("ValProvisaoCurto_pven")
                        .valorProvisaoLongoPrazo = dr("ValProvisaoLongo_pven")
                        .carenciaAtrasoCorrecao = dr("CarenciaAtrasoCorrecao_pven")
                        .antecipaCorrecao = dr("AntecipaCorrecao_pven")
                        .cobrarJurosRecPosChave = dr("CobrarJurosRecPosChave_pven")
                        ' Byte.Parse reads the text form of TipoVenda_pven; for example, a stored
                        ' 5 becomes the Byte 5. A value above 255 throws OverflowException and
                        ' non-numeric text throws FormatException. The same column is compared
                        ' with 5 near the end of the method to decide whether a shopping block is
                        ' sent.
                        .tipoContrato = Byte.Parse(dr("TipoVenda_pven"))
                        ' Each of these flags is sent as 1 or 0. VB applies the comparison before
                        ' Not, so the expression means Not (value = False): a column holding False
                        ' gives 0 and a column holding True gives 1.
                        .multaFracionada = IIf(Not dr("MultaFracionada_pven") = False, 1, 0)
                        .periodoMesReajuste = dr("PeriodoMesReajuste_pven")
                        .antecipaJurosLinear = IIf(Not dr("AntecipaJurosLinear_pven") = False, 1, 0)
                        .zerarCorrecaoNegativa = IIf(Not dr("ZerarCorrecaoNegativa_pven") = False, 1, 0)
                        .juroAtrasoMensal = IIf(Not dr("JuroAtrasoMensal_pven") = False, 1, 0)
                        .correcaoCrescente = IIf(Not dr("CorrecaoCrescente_pven") = False, 1, 0)
                        .correcaoAtrasoPerson = IIf(Not dr("CorrecaoAtrasoPerson_pven") = False, 1, 0)
                        ' numComissao is assigned here unconditionally. The guarded block below
                        ' assigns it again only when the column is positive; both read the same
                        ' column, so the second assignment writes the same value.
                        .numComissao = dr("NumComissao_pven")
                        .jurosAnual = dr("JurosAnual_pven")
                        .periodoMesJuros = dr("PeriodoMesJuros_pven")
                        .anteciparCorrecaoAniverCont = IIf(Not dr("AnteciparCorrecaoProxPer_pven") = False, 1, 0)
                        ' The divulgation-vehicle and purpose codes are optional. A DBNull leaves
                        ' the property untouched.
                        If Not IsDBNull(dr("CodDvg_pven")) Then
                            .codVeiculoDivulgacao = dr("CodDvg_pven")
                        End If
                        If Not IsDBNull(dr("NumFin_pven")) Then
                            .numFinalidade = dr("NumFin_pven")
                        End If
                        ' The hierarchy code is copied only when it is present and greater than
                        ' zero, so a stored 0 leaves codigoHierarquia at its default. AndAlso
                        ' short-circuits, so the > 0 comparison never runs against a DBNull.
                        If Not IsDBNull(dr("CodHrq_pven")) AndAlso dr("CodHrq_pven") > 0 Then
                            .codigoHierarquia = dr("CodHrq_pven")
                        End If
                        If Not IsDBNull(dr("NumComissao_pven")) AndAlso dr("NumComissao_pven") > 0 Then
                            .numComissao = dr("NumComissao_pven")
                        End If
                        ' Observation text is optional and is assigned as the raw column value
                        ' when present.
                        If Not IsDBNull(dr("Obs_pven")) Then
                            .observacao = dr("Obs_pven")
                        End If
                        If Not IsDBNull(dr("PorcOportunidade_pven")) Then
                            ' Double.Parse receives the column value converted to text and parses
                            ' that text. The column must therefore hold something that reads back
                            ' as a number; DBNull is excluded by the guard.
                            .procOportunidade = Double.Parse(dr("PorcOportunidade_pven"))
                        End If
                        ' AteHabiteSe_pven, SPEDPisCofins_pven, Atividade_pven, CobrarImposto_pven
                        ' and CobrarTaxaAdm_pven are read without a DBNull check, so each row must
                        ' fill them.
                        .AteHabiteSe = dr("AteHabiteSe_pven")
                        ' The guarantee type, its three text lines and its date are each optional
                        ' and are checked independently. Any subset can be present.
                        If Not IsDBNull(dr("TipoFianca_pven")) Then
                            .tipoFianca = dr("TipoFianca_pven")
                        End If
                        If Not IsDBNull(dr("Txt1Fianca_pven")) Then
                            .fianca1 = dr("Txt1Fianca_pven")
                        End If
                        If Not IsDBNull(dr("Txt2Fianca_pven")) Then
                            .fianca2 = dr("Txt2Fianca_pven")
                        End If
                        If Not IsDBNull(dr("Txt3Fianca_pven")) Then
                            .fianca3 = dr("Txt3Fianca_pven")
                        End If
                        If Not IsDBNull(dr("DataFianca_pven")) Then
                            .dataFianca = dr("DataFianca_pven")
                        End If
                        ' The fire-insurance name, policy number, value and due date are
                        ' independent optional columns. The value again goes through Double.Parse
                        ' of its text form.
                        If Not IsDBNull(dr("NomeSegIncendio_pven")) Then
                            .nomeSeguradora = dr("NomeSegIncendio_pven")
                        End If
                        If Not IsDBNull(dr("ApoliceSegIncendio_pven")) Then
                            .numApoliceSeguroIncendio = dr("ApoliceSegIncendio_pven")
                        End If
                        If Not IsDBNull(dr("ValSegIncendio_pven")) Then
                            .valorSeguroIncendio = Double.Parse(dr("ValSegIncendio_pven"))
                        End If
                        If Not IsDBNull(dr("DataVencSegIncendio_pven")) Then
                            .dataSeguroIncendio = dr("DataVencSegIncendio_pven")
                        End If
                        ' Contract start and end dates are optional and are not checked against
                        ' each other here.
                        If Not IsDBNull(dr("DataIniContrato_pven")) Then
                            .dataIniContrato = dr("DataIniContrato_pven")
                        End If
                        If Not IsDBNull(dr("DataFimContrato_pven")) Then
                            .dataFimContrato = dr("DataFimContrato_pven")
                        End If
                        ' The three history texts are optional and map to separately named
                        ' properties. The property names are spelled as they stand in the model.
                        If Not IsDBNull(dr("HistLanc_pven")) Then
                            .hitoricoLancamento = dr("HistLanc_pven")
                        End If
                        If Not IsDBNull(dr("HistLancRec_pven")) Then
                            .historicoParcRecebidas = dr("HistLancRec_pven")
                        End If
                        If Not IsDBNull(dr("HistLancJurosCorrecao_pven")) Then
                            .historicoLancJurosCorrecao = dr("HistLancJurosCorrecao_pven")
                        End If
                        If Not IsDBNull(dr("ContratoCEF_pven")) Then
                            .numContratoCEF = dr("ContratoCEF_pven")
                        End If
                        .spedPisCofins = dr("SPEDPisCofins_pven")
                        .atividade = dr("Atividade_pven")
                        ' The rent transfer day, charging pattern and fiscal service number are
                        ' optional. A DBNull keeps the model default.
                        If Not IsDBNull(dr("DiaRepasse_pven")) Then
                            .diaRepasseAluguel = dr("DiaRepasse_pven")
                        End If
                        .cobrarImposto = dr("CobrarImposto_pven")
                        .cobrarTaxaAdmin = dr("CobrarTaxaAdm_pven")
                        If Not IsDBNull(dr("NumPcb_pven")) Then
                            .numPadraoCobranca = dr("NumPcb_pven")
                        End If
                        If Not IsDBNull(dr("NumCsf_pven")) Then
                            .numServicoFiscal = dr("NumCsf_pven")
                        End If
                        ' tributadoRET is always sent as False. No column feeds it.
                        .tributadoRET = False
                        .UtilizarDescontoUltimaParc = dr("UtilizarDescUltimaParc_pven")
                    Next
                End With

                ' Generated instalments. This list is created even when ParcelasGeradas has no
                ' rows, so the request carries an empty list rather than Nothing. Each row becomes
                ' one PropostaParcelasGeradas, in table order.
                request.propostaPacelasGeradas = New List(Of ModeloVenda.PropostaParcelasGeradas)
                For Each dr As DataRow In dsDadosProposta.Tables("ParcelasGeradas").Rows
                    Dim PropostaParcelaGerada = New Models.ModeloVenda.PropostaParcelasGeradas
                    With PropostaParcelaGerada
                        .chaveParcelaGerada = dr("NumParcGer_pg")
                        .tipoParcela = dr("Tipo_pg")
                        .numeroParcela = dr("NumParc_pg")
                        .dataIncioParcela = dr("DtParc_pg")
                        ' Valor_pg goes through Double.Parse of its text form. The neighbouring
                        ' numeric columns are assigned directly.
                        .valorParcela = Double.Parse(dr("Valor_pg"))
                        .jurosParcela = dr("JurosParc_pg")
                        .tipoVencimentoParcela = dr("ComoParc_pg")
                        .planoIndexReajuste = dr("IdxReaj_pg")
                        .amortizacaoParcela = dr("AmortParc_pg")
                        .beginEndParcela = dr("BeginEndParc_pg")
                        .dataPlanoIndexParcela = dr("DtIdxParc_pg")
                        .dataJurosParcela = dr("DtJurParc_pg")
                        .qtdTotalParcela = dr("TotParc_pg")
                        .dataVencimento = dr("Data_pg")
                        .planoIndexParcela = dr("GrupoIdx_pg")
                        .grupoParcela = dr("GrupoParc_pg")
                        .qtdTotalGrupo = dr("TotParcGrupo_pg")
                        .jurosComJuros = dr("DtJurosComJuros_pg")
                        ' The last eight instalment columns are optional per row. A DBNull leaves
                        ' the model's default in place.
                        If Not IsDBNull(dr("CarenciaAtraso_pg")) Then
                            .carenciaAtraso = dr("CarenciaAtraso_pg")
                        End If
                        If Not IsDBNull(dr("CarenciaAtrasoCorrecao_pg")) Then
                            .carenciaAtrasoCorrecao = dr("CarenciaAtrasoCorrecao_pg")
                        End If
                        If Not IsDBNull(dr("CobrarJurosProRata_pg")) Then
                            .cobrarJurosProRata = dr("CobrarJurosProRata_pg")
                        End If
                        If Not IsDBNull(dr("DataSegJuros_pg")) Then
                            .dataSegundoJuros = dr("DataSegJuros_pg")
                        End If
                        If Not IsDBNull(dr("PorcSegJuros_pg")) Then
                            .percentualSegundoJuros = dr("PorcSegJuros_pg")
                        End If
                        If Not IsDBNull(dr("CobrarJurosProRataPrimeiroMes_pg")) Then
                            .cobrarJurosProRataPrimeiroMes = dr("CobrarJurosProRataPrimeiroMes_pg")
                        End If
                        If Not IsDBNull(dr("DataIniPeriodoAluguel_pg")) Then
                            .dataInicioAluguel = dr("DataIniPeriodoAluguel_pg")
                        End If
                        If Not IsDBNull(dr("CobrarTxAdm_pg")) Then
                            .cobrarTaxaAdministrativa = dr("CobrarTxAdm_pg")
                        End If
                    End With
                    request.propostaPacelasGeradas.Add(PropostaParcelaGerada)
                Next 'ParcelasGeradas

                ' Sale-model parameters from ParamModeloParcelas. The list is always created, and
                ' its order follows the table's rows.
                request.propostaParamModeloParcelas = New List(Of ModeloVenda.PropostaParamModeloVenda)
                For Each dr As DataRow In dsDadosProposta.Tables("ParamModeloParcelas").Rows
                    Dim PropostaParamModeloVenda = New Models.ModeloVenda.PropostaParamModeloVenda
                    With PropostaParamModeloVenda
                        .numParametro = dr("NumParam_pp")
                        .tipoParcela = dr("Tipo_pp")
                        .numParcela = dr("NumParc_pp")
                        ' The instalment value is forced to 0 when both the instalment count and
                        ' the total are 0. For example, NumParc 0, ValorTotal 0 and ValorParc 150
                        ' send valorParcela 0, while NumParc 0 with ValorTotal 500 sends the
                        ' stored ValorParc. Both compared columns must be non-null.
                        If dr("NumParc_pp") = 0 AndAlso dr("ValorTotal_pp") = 0 Then
                            .valorParcela = 0
                        Else
                            .valorParcela = dr("ValorParc_pp")
                        End If
                        .valorTotalParcela = dr("ValorTotal_pp")
                        .percentualParcela = dr("PorcParc_pp")
                        .juros = dr("Juros_pp")
                        .frequencia = dr("Como_pp")
                        .reajuste = dr("IdxReaj_pp")
                        .amortizacao = dr("Amort_pp")
                        .beginEnd = dr("BeginEnd_pp")
                        .dataParcela = dr("DtParc_pp")
                        .dataJuros = dr("DtJuros_pp")
                        .dataReajuste = dr("DtReaj_pp")
                        .JurosComJuros = dr("DtJurosComJuros_pp")
                        .planoIndexParcela = dr("GrupoIdx_pp")
                        .tipoValor = dr("TipoValor_pp")
                        ' Unlike ParcelasGeradas, these grace-period and pro-rata columns are read
                        ' without DBNull checks. Only the second-interest and competency fields
                        ' are optional here.
                        .carenciaAtraso = dr("CarenciaAtraso_pp")
                        .carenciaAtrasoCorrecao = dr("CarenciaAtrasoCorrecao_pp")
                        .cobrarJurosProRata = dr("CobrarJurosProRata_pp")
                        If Not IsDBNull(dr("DataSegJuros_pp")) Then
                            .dataSegundoJuros = dr("DataSegJuros_pp")
                        End If
                        If Not IsDBNull(dr("PorcSegJuros_pp")) Then
                            .percentualSegundoJuros = dr("PorcSegJuros_pp")
                        End If
                        .cobrarJurosProRataPrimeiroMes = dr("CobrarJurosProRataPrimeiroMes_pp")
                        If Not IsDBNull(dr("Competencia_pp")) Then
                            .competencia = dr("Competencia_pp")
                        End If
                    End With
                    request.propostaParamModeloParcelas.Add(PropostaParamModeloVenda)
                Next 'ParamModeloParcelas

                ' TabelaParamPropostaVenda reads the same _pp columns and applies the same
                ' zero-value rule as the block above. It fills propostaParametroParcelas objects
                ' into propostaParamParcelas, so the two mappings mirror each other column for
                ' column.
                request.propostaParamParcelas = New List(Of propostaParametroParcelas)
                For Each dr As DataRow In dsDadosProposta.Tables("TabelaParamPropostaVenda").Rows
                    Dim propostaParametroParcelas = New propostaParametroParcelas
                    With propostaParametroParcelas
                        .NumParametro = dr("NumParam_pp")
                        .tipoParcela = dr("Tipo_pp")
                        .numParcela = dr("NumParc_pp")
                        ' Same rule as above: a zero count with a zero total sends a zero
                        ' instalment value whatever ValorParc_pp holds.
                        If dr("NumParc_pp") = 0 AndAlso dr("ValorTotal_pp") = 0 Then
                            .valorParcela = 0
                        Else
                            .valorParcela = dr("ValorParc_pp")
                        End If
                        .valorTotalParcela = dr("ValorTotal_pp")
                        .percentualParcela = dr("PorcParc_pp")
                        .juros = dr("Juros_pp")
                        .frequencia = dr("Como_pp")
                        .reajuste = dr("IdxReaj_pp")
                        .amortizacao = dr("Amort_pp")
                        .beginEnd = dr("BeginEnd_pp")
                        .dataParcela = dr("DtParc_pp")
                        .dataJuros = dr("DtJuros_pp")
                        .dataReajuste = dr("DtReaj_pp")
                        .jurosComJuros = dr("DtJurosComJuros_pp")
                        .planoIndexParcela = dr("GrupoIdx_pp")
                        .tipoValor = dr("TipoValor_pp")
                        .carenciaAtraso = dr("CarenciaAtraso_pp")
                        .carenciaAtrasoCorrecao = dr("CarenciaAtrasoCorrecao_pp")
                        .cobrarJurosProRata = dr("CobrarJurosProRata_pp")
                        If Not IsDBNull(dr("DataSegJuros_pp")) Then
                            .dataSegundoJuros = dr("DataSegJuros_pp")
                        End If
                        If Not IsDBNull(dr("PorcSegJuros_pp")) Then
                            .percentualSegundoJuros = dr("PorcSegJuros_pp")
                        End If
                        .cobrarJurosProRataPrimeiroMes = dr("CobrarJurosProRataPrimeiroMes_pp")
                        If Not IsDBNull(dr("Competencia_pp")) Then
                            .competencia = dr("Competencia_pp")
                        End If
                    End With
                    request.propostaParamParcelas.Add(propostaParametroParcelas)
                Next 'TabelaParamPropostaVenda

                ' Commission rows are optional. When ComissoesProposta is empty, propostaComissao
                ' is never assigned and stays Nothing, unlike the always-created instalment lists
                ' above.
                If dsDadosProposta.Tables("ComissoesProposta").Rows.Count > 0 Then
                    request.propostaComissao = New List(Of comissaoProposta)
                    For Each dr As DataRow In dsDadosProposta.Tables("ComissoesProposta").Rows
                        Dim comissaoProposta = New comissaoProposta
                        With comissaoProposta
                            .numComissao = dr("NumControle_comp")
                            .codPessoa = dr("CodPes_comp")
                            .PorcComissao = dr("PorcentComis_comp")
                            .valorComissao = dr("ValComissao_comp")
                            .tipoPagamento = dr("PgtoDireto_comp")
                            .tipoLancamento = dr("TipoLanc_comp")
                            ' regraLiberacao is read from a column with the _pcs suffix while its
                            ' neighbours use _comp, so the ComissoesProposta table must also carry
                            ' that column.
                            .regraLiberacao = dr("RegraLiberacao_pcs")
                            .gerarProcesso = dr("GerarProcesso_comp")
                            .indicaCaptador = dr("ComCaptador_comp")
                            ' The position code is the only optional commission column; every
                            ' other one must be filled.
                            If Not IsDBNull(dr("CodCargo_comp")) Then
                                .codigoCargo = dr("CodCargo_comp")
                            End If
                            .parteHierarquia = dr("Estrutura_comp")
                            .gerarComissao = dr("GerarComissao_comp")
                        End With
                        request.propostaComissao.Add(comissaoProposta)
                    Next ' ComissoesProposta
                End If

                ' Per-instalment commission split, also optional. Each value is parsed from its
                ' text form by Integer.Parse or Double.Parse, so a null or non-numeric cell
                ' throws; for example, a cell holding 3 becomes NumeroParcela 3.
                If dsDadosProposta.Tables("PropostaComissaoParcelamento").Rows.Count > 0 Then
                    request.propostaComissaoParc = New List(Of ComissaoParcelamento)
                    For Each dr As DataRow In dsDadosProposta.Tables("PropostaComissaoParcelamento").Rows
                        Dim comissaoParcelamentoProposta = New ComissaoParcelamento
                        comissaoParcelamentoProposta.NumComissaoParc = Integer.Parse(dr("NumPcs_pcp"))
                        comissaoParcelamentoProposta.NumeroParcela = Integer.Parse(dr("NumParcel_pcp"))
                        comissaoParcelamentoProposta.porcentagemRecebimento = Double.Parse(dr("PorcentRec_pcp"))
                        comissaoParcelamentoProposta.porcentualComissao = Double.Parse(dr("PorcentParcCom_pcp"))
                        request.propostaComissaoParc.Add(comissaoParcelamentoProposta)
                    Next ' ComissoesParcelamento
                End If

                ' Proposal items. The list is always created, with one entry per PropostaItens
                ' row, and all nine columns are read without null checks.
                request.propostaItens = New List(Of itensProposta)
                For Each dr As DataRow In dsDadosProposta.Tables("PropostaItens").Rows
                    Dim itensProposta = New itensProposta
                    With itensProposta
                        .codEmpresa = dr("Empresa_up")
                        .codProduto = dr("Produto_up")
                        .NumPersonalizacao = dr("CodPerson_up")
                        .precoProduto = dr("Preco_up")
                        .qtdeProduto = dr("QtdeVen_up")
                        .Contrato = dr("Contrato_up")
                        .itemProduto = dr("Item_up")
                        .valComissaoDireta = dr("ValComissDir_up")
                        .porcentualComissao = dr("PorcComissao_up")
                    End With
                    request.propostaItens.Add(itensProposta)
                Next

                ' Customers of the proposal. The list is always created, one entry per
                ' ClienteProposta row.
                request.propostaCliente = New List(Of propostaCliente)
                For Each dr As DataRow In dsDadosProposta.Tables("ClienteProposta").Rows
                    Dim propostaCliente = New propostaCliente
                    With propostaCliente
                        .numCliente = dr("Num_cp")
                        .porcTitular = dr("PorcContrato_cp")
                        .tipocliente = dr("Tipo_cp")
                        ' emiteBoleto becomes True only when EmiteBoleto_cp equals 1. A 0, a 2 or
                        ' any other number gives False.
                        If dr("EmiteBoleto_cp") = 1 Then
                            .emiteBoleto = True
                        Else
                            .emiteBoleto = False
                        End If
                    End With
                    request.propostaCliente.Add(propostaCliente)
                Next

                ' Index plans are optional. NumPlano_pip is converted with CDbl before assignment;
                ' the other two columns are assigned raw.
                If dsDadosProposta.Tables("PlanoIdxProposta").Rows.Count > 0 Then
                    request.propostaPlanoIndex = New List(Of propostaPlanoIndex)
                    For Each dr As DataRow In dsDadosProposta.Tables("PlanoIdxProposta").Rows
                        Dim propostaPlanoIndex = New propostaPlanoIndex
                        With propostaPlanoIndex
                            .dataReajuste = dr("Data_pip")
                            .numGrupoPlanoIdx = CDbl(dr("NumPlano_pip"))
                            .codigoPlanoIndexador = dr("Codigo_pip")
                        End With
                        request.propostaPlanoIndex.Add(propostaPlanoIndex)
                    Next
                End If

                ' Insurance rows are optional. Cap_ppseg and UsrCad_ppseg go through ToString, so
                ' a null becomes an empty string, while the type, rate flag, value and date must
                ' be filled.
                If dsDadosProposta.Tables("SeguroProposta").Rows.Count > 0 Then
                    request.propostaSeguro = New List(Of propostaSeguro)
                    For Each dr As DataRow In dsDadosProposta.Tables("SeguroProposta").Rows
                        Dim propostaSeguro = New propostaSeguro
                        With propostaSeguro
                            .tipoSeguro = dr("Tipo_ppseg")
                            .porTaxa = dr("PorTaxa_ppseg")
                            .valor = dr("Valor_ppseg")
                            .cap = dr("Cap_ppseg").ToString
                            .dataCadastro = dr("DataCad_ppseg")
                            .usuarioCadastro = dr("UsrCad_ppseg").ToString
                        End With
                        request.propostaSeguro.Add(propostaSeguro)
                    Next
                End If

                ' Only one CustasRetencaoProposta object is created, and each row overwrites its
                ' valorRetencao. With several rows, the last ValMaximo_pcr is the value sent.
                If dsDadosProposta.Tables("PropostaCustasRetencao").Rows.Count > 0 Then
                    request.propostaCustasRetencao = New CustasRetencaoProposta
                    For Each dr As DataRow In dsDadosProposta.Tables("PropostaCustasRetencao").Rows
                        request.propostaCustasRetencao.valorRetencao = dr("ValMaximo_pcr")
                    Next ' PropostaCustasRetencao
                End If

                ' Retention instalments are optional, one entry per row. CapRepasse_pcrp is sent
                ' as text through ToString.
                If dsDadosProposta.Tables("PropostaCustasRetencaoParcela").Rows.Count > 0 Then
                    request.propostaCustasRetencaoParcela = New List(Of PropostaCustasRetencaoParc)
                    For Each dr As DataRow In dsDadosProposta.Tables("PropostaCustasRetencaoParcela").Rows
                        Dim PropostaCustasRetencaoParc = New PropostaCustasRetencaoParc
                        With PropostaCustasRetencaoParc
                            .NumParcela = dr("NumParc_pcrp")
                            .dataVencimento = dr("DataVenc_pcrp")
                            .valorRetencao = dr("ValRetencao_pcrp")
                            .cobrarTaxaAdm = dr("CobrarTxAdm_pcrp")
                            .CobrarCPMF = dr("CobrarCPMF_pcrp")
                            .codigoCap = dr("CapRepasse_pcrp").ToString
                        End With
                        request.propostaCustasRetencaoParcela.Add(PropostaCustasRetencaoParc)
                    Next
                End If

                ' CAP links are optional. Each row adds one tipoCap/codigoCAP pair.
                If dsDadosProposta.Tables("PropostaCAP").Rows.Count > 0 Then
                    request.propostaCap = New List(Of capProposta)
                    For Each dr As DataRow In dsDadosProposta.Tables("PropostaCAP").Rows
                        Dim capProposta = New capProposta
                        With capProposta
                            .tipoCap = dr("NumTipoCap_pcap")
                            .codigoCAP = dr("CAP_pcap")
                        End With
                        request.propostaCap.Add(capProposta)
                    Next ' PropostaCAP
                End If

                ' The shopping block depends on the header row. For each Proposta row whose
                ' TipoVenda_pven equals 5, a new shoppingProposta replaces any earlier one. For
                ' any other value, propostaShopping is never assigned.
                For Each dr As DataRow In dsDadosProposta.Tables("Proposta").Rows
                    If dr("TipoVenda_pven") = 5 Then
                        request.propostaShopping = New shoppingProposta
                        With request.propostaShopping
                            ' Every PropostaShopping row writes the same properties, so the last
                            ' row's values win. If the table is empty, the object is sent with its
                            ' defaults.
                            For Each dr2 As DataRow In dsDadosProposta.Tables("PropostaShopping").Rows
                                .codigoAtividade = dr2("CodAtividade_psh")
                                .tipoContrato = dr2("ContratoCto_psh")
                                .basePercentualAluguel = dr2("BaseAluguelPercentual_psh")
                                .area = dr2("Area_psh")
                                .frente = dr2("Frente_psh")
                                .profundidade = dr2("Profundidade_psh")
                                .numLocal = dr2("NumLocal_psh")
                                .percententualAluguel = dr2("AluguelPercent_psh")
                                .ReceitaInformada = dr2("TipoReceitaInformada_psh")
                                .PercentualFPP = dr2("ValPercenFPP_psh")
                            Next
                        End With 'Shopping
                    End If
                Next 'Proposta

                ' The graph is attached and sent only after every table has been read. An
                ' exception during mapping therefore means nothing reaches the server.
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body is read as an Integer and returned unchanged.
                    Dim retorno As Integer = JsonConvert.DeserializeObject(Of Integer)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Lists proposals for one seller, filtered by two status strings. Both strings are
        ''' forwarded without checks into status and status_proposta.
        ''' </summary>
        Public Function ConsultarPropostaVendaPorVendedor(ByVal strStatus As String, ByVal strStatusProposta As String,
                                                          ByVal NumVendedor As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaVendaPorVendedor"
                Dim request = New ConsultarPropostaVendaPorVendedorRequest
                request.status = strStatus
                request.status_proposta = strStatusProposta
                request.num_vendedor = NumVendedor

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The DataSet is rebuilt from the JSON body by
                    ' JsonConvertCustom.DeserializeDataSet. Its tables and columns are whatever
                    ' the server reply defines.
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fetches one proposal by number as a DataSet. The next three methods follow the same
        ''' shape with other routes and request types; ConsultarDadosPropostaVenda names its field
        ''' numProposta rather than num_proposta.
        ''' </summary>
        Public Function ConsultarPropostaVendaPorChave(ByVal intNumProposta As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaVendaPorChave"
                Dim request = New ConsultarPropostaVendaPorChaveRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarPropostaVendaSeguroPorChave(ByVal intNumProposta As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaVendaSeguroPorChave"
                Dim request = New ConsultarPropostaVendaSeguroPorChaveRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarDadosPropostaVenda(ByVal intNumProposta As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarDadosPropostaVenda"
                Dim request = New ConsultarDadosPropostaVendaRequest
                request.numProposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarDadosResumoPropostaVenda(ByVal intNumProposta As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarDadosResumoPropostaVenda"
                Dim request = New ConsultarDadosResumoPropostaVendaRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' General proposal search. The enum value is passed through unchanged as the query option,
        ''' together with status, approval status, company, the emp_obra string, the responsible
        ''' code and the blnTodosProposta flag. All filtering happens on the server.
        ''' </summary>
        Public Function ConsultarProposta(ByVal EnumOpcaoConsProp As EnumOpcaoConsultaProposta,
                                          ByVal strStatus As String, ByVal strStatusAprov As String,
                                          ByVal intEmpresa As Integer,
                                          ByVal strEmpObra As String, ByVal strCodResp As String,
                                          ByVal blnTodosProposta As Boolean) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarProposta"
                Dim request = New ConsultarPropostaRequest
                request.enumopcaocons_prop = EnumOpcaoConsProp
                request.status = strStatus
                request.status_aprov = strStatusAprov
                request.empresa = intEmpresa
                request.emp_obra = strEmpObra
                request.cod_resp = strCodResp
                request.todos_proposta = blnTodosProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Deletes a proposal by number and returns nothing. Success is signalled only by the
        ''' absence of an exception.
        ''' </summary>
        Public Sub ExcluirProposta(ByVal intNumProposta As Integer)
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ExcluirProposta"
                Dim request = New ExcluirPropostaRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns whether a unit (product plus personalisation number) already appears in a
        ''' proposal with the given status. NumProposta is sent as well, and its use is left to the
        ''' server.
        ''' </summary>
        Public Function ExisteUnidadeProposta(ByVal Empresa As Short, ByVal EnumStatusProp As EnumStatusProposta,
                                              ByVal Produto As Integer, ByVal NumPer As Integer,
                                              ByVal NumProposta As Integer) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ExisteUnidadeProposta"
                Dim request = New ExisteUnidadePropostaRequest
                request.empresa = Empresa
                request.enumstatus_prop = EnumStatusProp
                request.produto = Produto
                request.num_per = NumPer
                request.num_proposta = NumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body must be a JSON Boolean, and it is returned unchanged.
                    Dim exist = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                    Return exist
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The three ConsultarPropostaItensTotal* methods share one pattern: send the proposal
        ''' number and read a Double from the 200 body. They differ only in route and request type.
        ''' </summary>
        Public Function ConsultarPropostaItensTotalUnidade(ByVal intNumProposta As Integer) As Double
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaItensTotalUnidade"
                Dim request = New ConsultarPropostaItensTotalUnidadeRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Double = JsonConvert.DeserializeObject(Of Double)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarPropostaItensTotalComissao(ByVal intNumProposta As Integer) As Double
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaItensTotalComissao"
                Dim request = New ConsultarPropostaItensTotalComissaoRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Double = JsonConvert.DeserializeObject(Of Double)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarPropostaItensTotalComissaoDireta(ByVal intNumProposta As Integer) As Double
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaItensTotalComissaoDireta"
                Dim request = New ConsultarPropostaItensTotalComissaoDiretaRequest
                request.num_proposta = intNumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Double = JsonConvert.DeserializeObject(Of Double)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns instalment types as a DataSet. tipoFiltro is an Int16 code forwarded unchanged.
        ''' </summary>
        Public Function BuscaTiposParcela(ByVal tipoFiltro As Int16) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscaTiposParcela"
                Dim request = New BuscaTiposParcelaRequest
                request.tipo_filtro = tipoFiltro

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns shopping instalments for a Byte contract-type code, forwarded unchanged as
        ''' tipo_contrato.
        ''' </summary>
        Public Function ConsultarParcelasShopping(ByVal tipoContrato As Byte) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarParcelasShopping"
                Dim request = New ConsultarParcelasShoppingRequest
                request.tipo_contrato = tipoContrato

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' No body is attached for this lookup, so Execute runs with only the route set.
        ''' BuscaIndicesReajuste and ConsultarCap follow the same pattern.
        ''' </summary>
        Public Function BuscaTiposVencimento() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscaTiposVencimento"

                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function BuscaIndicesReajuste() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscaIndicesReajuste"

                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up one due-type record by its string key and returns it as a DataSet.
        ''' </summary>
        Public Function ConsultarTipoVencPorChave(ByVal CodTipoVenc As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarTipoVencPorChave"
                Dim request = New ConsultarTipoVencPorChaveRequest
                request.codtipo_venc = CodTipoVenc

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The next-date calculation is done on the server. The start date, due-type code,
        ''' first-time flag, bTipo, company and obra are sent, and the 200 body is deserialized into
        ''' a DateTime; a body that is not a JSON date makes DeserializeObject throw.
        ''' </summary>
        Public Function ProximaData(ByVal DtInicio As DateTime, ByVal CodTipoVenc As String, ByVal iPrimVez As Boolean, ByVal bTipo As Byte, ByVal iCodEmp As Integer, ByVal sCodObr As String) As DateTime
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ProximaData"
                Dim request = New ProximaDataRequest
                request.inicio = DtInicio
                request.codtipo_venc = CodTipoVenc
                request.iprim_vez = iPrimVez
                request.b_tipo = bTipo
                request.icod_emp = iCodEmp
                request.scod_obr = sCodObr

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As DateTime = JsonConvert.DeserializeObject(Of DateTime)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The instalment count between two dates for a frequency code is computed on the server
        ''' and returned as a Double. A caller that needs a whole count has to round or truncate it.
        ''' </summary>
        Public Function CalculaQuantidadeDeParcelasPorTipoDeVencimento(ByVal shEmp As Short, ByVal strObra As String, ByVal dtmDataInicial As Date, ByVal dtmDataFinal As Date, ByVal strFreq As String) As Double
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\CalculaQuantidadeDeParcelasPorTipoDeVencimento"
                Dim request = New CalculaQuantidadeDeParcelasPorTipoDeVencimentoRequest
                request.empresa = shEmp
                request.obra = strObra
                request.mdata_inicial = dtmDataInicial
                request.mdata_final = dtmDataFinal
                request.freq = strFreq

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As Double = JsonConvert.DeserializeObject(Of Double)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Asks the server for a business-day date derived from dt. dt is the only parameter
        ''' without an explicit ByVal, but VB passes it by value anyway.
        ''' </summary>
        Public Function RetornaDataUtil(dt As DateTime, ByVal bTipo As Byte, ByVal iCodEmp As Integer) As DateTime
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\RetornaDataUtil"
                Dim request = New RetornaDataUtilRequest
                request.data = dt
                request.b_tipo = bTipo
                request.icod_emp = iCodEmp

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As DateTime = JsonConvert.DeserializeObject(Of DateTime)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ConsultarPropostaBloco(ByVal Empresa As Short, ByVal Obra As String,
                                               ByVal NumProposta As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPropostaBloco"
                Dim request = New ConsultarPropostaBlocoRequest
                request.empresa = Empresa
                request.obra = Obra
                request.num_proposta = NumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the server's Boolean for whether the proposal, identified by empresa, obra and
        ''' number, is cancelled.
        ''' </summary>
        Public Function VerificaPropostaCancelada(ByVal Empresa As Short, ByVal Obra As String,
                                                  ByVal NumProposta As Integer) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\VerificaPropostaCancelada"
                Dim request = New VerificaPropostaCanceladaRequest
                request.empresa = Empresa
                request.obra = Obra
                request.num_proposta = NumProposta

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body must be a JSON Boolean.
                    Dim decision As Boolean = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                    Return decision
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Product-plan lookup filtered by company, obra, a person name and a contract type.
        ''' nomePes is sent as a name string, not as a code.
        ''' </summary>
        Public Function ConsultarPlanProdPorEmpresaObraVendedor(ByVal empresa As Short, ByVal obra As String,
                                                                ByVal nomePes As String,
                                                                ByVal tipoContrato As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPlanProdPorEmpresaObraVendedor"
                Dim request = New ConsultarPlanProdPorEmpresaObraVendedorRequest
                request.empresa = empresa
                request.obra = obra
                request.nome_pes = nomePes
                request.tipo_contrato = tipoContrato

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' dataProp is a String rather than a Date, so the caller controls its text format. codProd
        ''' is likewise sent as text while empresa and tipoContrato are integers.
        ''' </summary>
        Public Function ConsultarPlanProdPerson(ByVal statusPer As String, ByVal empresa As Integer, ByVal obra As String,
                                                ByVal nomePes As String, ByVal numProp As Integer, ByVal codProd As String,
                                                ByVal dataProp As String, ByVal tipoContrato As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarPlanProdPerson"
                Dim request = New ConsultarPlanProdPersonRequest
                request.status_per = statusPer
                request.empresa = empresa
                request.obra = obra
                request.nome_pes = nomePes
                request.numero_proposta = numProp
                request.cod_prod = codProd
                request.data_prop = dataProp
                request.tipo_contrato = tipoContrato

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same purpose as ConsultaTipoContratoUnidade near the top, but it uses its own route, a
        ''' Short company, and request fields named prod and num_per_udt.
        ''' </summary>
        Public Function ConsultarTipoContratoUnidade(ByVal empresa As Short, ByVal prod As Integer,
                                                     ByVal numPer_udt As Integer) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarTipoContratoUnidade"
                Dim request = New ConsultarTipoContratoUnidadeRequest
                request.empresa = empresa
                request.prod = prod
                request.num_per_udt = numPer_udt

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim decision As Integer = JsonConvert.DeserializeObject(Of Integer)(response.Content)
                    Return decision
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns delivery data for one personalisation as a string. The 200 body has to be a JSON
        ''' string literal because it passes through DeserializeObject(Of String).
        ''' </summary>
        Public Function ConsultarDadosEntregaPersonalizacao(ByVal empresa As Short, ByVal numProd As Integer,
                                                            ByVal codPerson As Integer) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarDadosEntregaPersonalizacao"
                Dim request = New ConsultarDadosEntregaPersonalizacaoRequest
                request.empresa = empresa
                request.num_prod = numProd
                request.cod_person = codPerson

                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Dim retorno As String = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return retorno
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Failure handling matches ExcluirProposta: any non-OK status raises.
        ''' </summary>
        Public Sub AlterarDatasProposta(ByVal lngNumProp As Integer, ByVal dtDataCadastro As DateTime)
            Dim response As RestResponse = Nothing
            Try
                ' Only the proposal number and the new registration date are carried in the
                ' request.
                Resource = "Proposta\AlterarDatasProposta"
                Dim request = New AlterarDatasPropostaRequest
                request.numero_proposta = lngNumProp
                request.data_cadastro = dtDataCadastro

                AddJsonBody(request)
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Lists the company/obra entries linked to the given user name, returned as a DataSet.
        ''' </summary>
        Public Function BuscaEmpObraUsuario(ByVal usuario As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscaEmpObraUsuario"
                Dim request = New BuscaEmpObraUsuarioRequest
                request.usuario = usuario

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' In this method only a 500 raises an exception. A 200 returns True; a 4xx or any other
        ''' non-500 status returns False. In both cases erro receives the raw body text, not
        ''' deserialized JSON. For example, a 400 carrying a validation message yields False with
        ''' that message in erro.
        ''' </summary>
        Public Function ValidaPersonalizacao(ByVal empresa As Integer, ByVal codProduto As Integer, ByVal codPerson As Integer, ByVal codVendedor As Integer, ByVal usuario As String, ByRef erro As String) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ValidaPersonalizacao"
                Dim request = New ValidaPersonalizacaoRequest
                request.empresa = empresa
                request.cod_produto = codProduto
                request.cod_person = codPerson
                request.cod_vendedor = codVendedor
                request.usuario = usuario
                ' Whatever the caller holds in erro is sent to the server as the erro field before
                ' being replaced by the reply.
                request.erro = erro

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' erro is overwritten with the body even on success, so a True result can
                    ' still come with non-empty text.
                    erro = response.Content
                    Return True
                ElseIf response.StatusCode = HttpStatusCode.InternalServerError Then
                    Throw WebApiException.CriarException(response)
                Else
                    erro = response.Content
                    Return False
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the CAP list as a DataSet. The call attaches no body.
        ''' </summary>
        Public Function ConsultarCap() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarCap"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Produto and Personalizacao are Strings here, while other unit lookups in the class use
        ''' Integers. TipoPessoa is a Byte code forwarded unchanged.
        ''' </summary>
        Public Function BuscarProprietariosPorPersonalizacaoTipoPes(ByVal Empresa As Integer, ByVal Produto As String, ByVal Personalizacao As String, ByVal TipoPessoa As Byte) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscarProprietariosPorPersonalizacaoTipoPes"
                Dim request = New BuscarProprietariosPorPersonalizacaoTipoPesRequest
                request.empresa = Empresa
                request.produto = Produto
                request.personalizacao = Personalizacao
                request.tipo_pessoa = TipoPessoa

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Uploads a file. The byte array travels inside the JSON body together with the file name,
        ''' proposal number and user, and the method returns the string in the 200 body.
        ''' </summary>
        Public Function VincularArquivoProposta(ByVal arquivo As Byte(), ByVal nomeArquivo As String, ByVal proposta As Integer, ByVal usuario As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\VincularArquivoProposta"
                Dim request = New VincularArquivoPropostaRequest
                request.arquivo = arquivo
                request.nome_arquivo = nomeArquivo
                request.proposta = proposta
                request.usuario = usuario

                AddJsonBody(request)
                response = req.Execute(Me)
                If (response.StatusCode = HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller builds the request object itself. It goes straight to AddJsonBody with no
        ''' field mapping here, and the 200 body must be a JSON integer.
        ''' </summary>
        Public Function BuscarCodigoDeServico(ByVal requestParams As BuscarCodigoDeServicoRequest) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\BuscarCodigoDeServico"
                AddJsonBody(requestParams)
                response = req.Execute(Me)
                If (response.StatusCode = HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fetches the instalment rules of one commission hierarchy. The body is a JSON array read
        ''' into a List(Of HierarquiaParcelaDTO); a JSON null body gives Nothing rather than an
        ''' empty list.
        ''' </summary>
        Public Function ConsultarHierarquiaParcelas(ByVal codigoHierarquia As Integer) As List(Of HierarquiaParcelaDTO)
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\ConsultarHierarquiaParcelas"

                Dim request = New ParcelasHierarquiaRequest
                request.codigo = codigoHierarquia

                AddJsonBody(request)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of List(Of HierarquiaParcelaDTO))(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The commission deduction is computed on the server from the hierarchy code, commission
        ''' percentage, item value, total product value and generated instalments, and returned as a
        ''' Double. The instalment list is placed on the request as the same list object, not a
        ''' copy.
        ''' </summary>
        Public Function RetornaValorComissaoDeducaoParcelas(ByVal codigoHierarquia As Integer, ByVal porcentagemComissao As Double, ByVal valorItemProposta As Double, ByVal valorProduto As Double, ByVal parcelasGeradas As List(Of ParcelaGerada)) As Double
            Dim response As RestResponse = Nothing
            Try
                Resource = "Proposta\RetornaValorComissaoDeducaoParcelas"

                Dim request = New ComissaoParcelasRequest
                request.CodigoHierarquia = codigoHierarquia
                request.PorcentagemComissao = porcentagemComissao
                request.ValorItemProposta = valorItemProposta
                request.ValorTotalProduto = valorProduto
                request.ParcelasGeradas = parcelasGeradas

                AddJsonBody(request)
                response = req.Execute(Me)

                ' A 200 body that is not a JSON number makes DeserializeObject(Of Double) throw,
                ' and that error is rethrown like the others.
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As System.Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
