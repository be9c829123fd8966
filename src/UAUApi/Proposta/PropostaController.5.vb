' Converts the web API's proposal model and its installment-parameter list into the repository's
' record objects, one private helper for each. PreencherDadosPropostaVenda copies the header
' fields and turns blank text, Nothing, zero or negative codes into database nulls through
' SetColumnNull. It also turns booleans into 0/1 flags and lets the contract type decide which
' groups of fields are filled. PreencherDadosParamModeloParcelas builds one PropostaModeloParcInfo
' per list item, stamps each with the proposal number and adds it to a PropostaModeloParc
' collection. Both helpers only return the filled objects and pass any exception up unchanged.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Swashbuckle.Swagger.Annotations
Imports Dradevio.Utils
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Entidades
Imports UAUApi.Models.ModeloVenda
Imports UAUApi.Models.Proposta


Namespace Proposta
    Partial Public Class PropostaController
        Inherits ApiController

        ''' <summary>
        ''' Builds a PropostaVendaInfo from the request model, field by field, and returns it. The
        ''' only extra data it reads is the commission hierarchy lookup through GerComissao.
        ''' Optional values follow one rule: when the source is Nothing, empty, or (for codes) zero
        ''' or negative, the column is marked null rather than given a value. At the end
        ''' TermoReserva_pven is set to 1 when the request carries no TermoReserva value, and to the
        ''' given value otherwise.
        ''' </summary>
        Private Function PreencherDadosPropostaVenda(proposta As UAUApi.Models.Proposta.Proposta) As Talledex.UAU.Repositorio.PropostaVendaInfo
            ' preencher os dados da proposta
            Dim PropostaInfo As New Talledex.UAU.Repositorio.PropostaVendaInfo
            Dim GerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim GerPropostaVenda As New Talledex.UAU.Comp.GerPropostaVenda

            ' The Try wraps every assignment, so a failed conversion in any single field aborts
            ' the whole mapping.
            Try
                ' Identity, company, site, client, seller and money totals are copied without
                ' checks, so whatever the request carries, zero included, is stored as is.
                PropostaInfo.NumProp_pven = proposta.numProposta
                PropostaInfo.Empresa_pven = proposta.codigoEmpresa
                PropostaInfo.Obra_pven = proposta.codigoObra
                PropostaInfo.NumPptCliente_pven = proposta.codigoCliente
                PropostaInfo.CodPesVendedor_pven = proposta.codigoVendedor
                PropostaInfo.ValorTot_pven = proposta.valorTotalProposta
                PropostaInfo.Juros_pven = proposta.juros
                PropostaInfo.Multa_pven = proposta.multa
                PropostaInfo.Desconto_pven = proposta.desconto
                PropostaInfo.Acrescimo_pven = proposta.acrescimo
                PropostaInfo.Periodo_pven = proposta.periodoValidade
                PropostaInfo.UsrCad_pven = proposta.usuarioCadastro
                ' The registration date comes from the server clock at mapping time, not from the
                ' request.
                PropostaInfo.DataCad_pven = Date.Now
                PropostaInfo.DataProposta_pven = proposta.dataProposta
                ' FormatDateTime turns the value into its short-date text, so the time of day is
                ' dropped before it is stored again; the text follows the current culture's date
                ' pattern.
                PropostaInfo.DataProposta_pven = FormatDateTime(PropostaInfo.DataProposta_pven, DateFormat.ShortDate)
                ' Approval, cancellation and confirmation are each stored as a user/date pair, and
                ' every half of a pair is nulled on its own when absent.
                If String.IsNullOrEmpty(proposta.usurAprovouProposta) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.UsrAprov_pven)
                Else
                    PropostaInfo.UsrAprov_pven = proposta.usurAprovouProposta
                End If

                ' Equals(Nothing) compares against the type's default value, so an unset date in
                ' the request ends up as a null column instead of a stored default date.
                If proposta.dataAprovouProposta.Equals(Nothing) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataAprov_pven)
                Else
                    PropostaInfo.DataAprov_pven = proposta.dataAprovouProposta
                End If

                ' Cancellation pair: the same rule as approval, with an empty user name giving a
                ' null column.
                If String.IsNullOrEmpty(proposta.usrCancelouProposta) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.UsrCancel_pven)
                Else
                    PropostaInfo.UsrCancel_pven = proposta.usrCancelouProposta
                End If
                If proposta.datacancelamentoProposta.Equals(Nothing) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataCancel_pven)
                Else
                    PropostaInfo.DataCancel_pven = proposta.datacancelamentoProposta
                End If


                ' Confirmation pair: the same pattern again, and it is independent of the status
                ' fields set a few lines below.
                If String.IsNullOrEmpty(proposta.usrConfirmouProposta) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.UsrConf_pven)
                Else
                    PropostaInfo.UsrConf_pven = proposta.usrConfirmouProposta
                End If
                If proposta.dataConfirmacaoProposta.Equals(Nothing) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataConf_pven)
                Else
                    PropostaInfo.DataConf_pven = proposta.dataConfirmacaoProposta
                End If

                PropostaInfo.StatusAprov_pven = proposta.statusAprovacaoProposta
                PropostaInfo.Status_pven = proposta.statusProposta
                PropostaInfo.PlanoIndexador_pven = proposta.planoIndexador
                PropostaInfo.JurContrato_pven = proposta.jurosContrato
                ' Adiantamento_pven is always 0 here, whatever the request holds.
                PropostaInfo.Adiantamento_pven = 0
                PropostaInfo.ReajusteAnual_pven = proposta.reajusteAnual
                PropostaInfo.GerarResiduo_pven = proposta.gerarResiduo
                PropostaInfo.CarenciaAtraso_pven = proposta.qtdeDiasCarenciaAtraso
                PropostaInfo.RetroagirIdx_pven = proposta.numMesRetroagirIdx
                PropostaInfo.DataBaseResiduo_pven = proposta.dataBaseResiduo
                PropostaInfo.DataBaseResiduo_pven = FormatDateTime(PropostaInfo.DataBaseResiduo_pven, DateFormat.ShortDate)
                PropostaInfo.CorrecaoAtr_pven = proposta.correcaoAtraso
                PropostaInfo.CorrecaoProRata_pven = proposta.correcaoProRata
                PropostaInfo.CobrarTaxaBol_pven = proposta.cobrarTaxaBoleto
                ' The provision amounts are nullable in the request; GetValueOrDefault stores 0
                ' when no value was sent instead of a null column.
                PropostaInfo.ValProvisaoCurto_pven = proposta.valorProvisaoCurtoPrazo.GetValueOrDefault
                PropostaInfo.ValProvisaoLongo_pven = proposta.valorProvisaoLongoPrazo.GetValueOrDefault
                PropostaInfo.CarenciaAtrasoCorrecao_pven = proposta.carenciaAtrasoCorrecao
                PropostaInfo.AntecipaCorrecao_pven = proposta.antecipaCorrecao
                PropostaInfo.CobrarJurosRecPosChave_pven = proposta.cobrarJurosRecPosChave
                PropostaInfo.TipoVenda_pven = proposta.tipoContrato
                ' IIf maps False to 0 and True to 1, so these flags are stored numerically; the
                ' same conversion is repeated for each boolean option that follows.
                PropostaInfo.MultaFracionada_pven = IIf(proposta.multaFracionada = False, 0, 1)
                PropostaInfo.PeriodoMesReajuste_pven = proposta.periodoMesReajuste
                PropostaInfo.AntecipaJurosLinear_pven = IIf(proposta.antecipaJurosLinear = False, 0, 1)
                PropostaInfo.ZerarCorrecaoNegativa_pven = IIf(proposta.zerarCorrecaoNegativa = False, 0, 1)
                PropostaInfo.JuroAtrasoMensal_pven = IIf(proposta.juroAtrasoMensal = False, 0, 1)
                PropostaInfo.CorrecaoCrescente_pven = IIf(proposta.correcaoCrescente = False, 0, 1)
                PropostaInfo.CorrecaoAtrasoPerson_pven = IIf(proposta.correcaoAtrasoPerson = False, 0, 1)
                PropostaInfo.JurosAnual_pven = proposta.jurosAnual
                'DR#78182 - Campos da aba juros contrato na proposta
                PropostaInfo.PeriodoMesJuros_pven = proposta.periodoMesJuros
                ' The anniversary-based correction option is stored in
                ' AnteciparCorrecaoProxPer_pven, again as a 0/1 flag.
                PropostaInfo.AnteciparCorrecaoProxPer_pven = IIf(proposta.anteciparCorrecaoAniverCont = False, 0, 1)

                ' The advertising vehicle code is kept only when it is present and positive; for
                ' example, 0 or -1 gives a null CodDvg_pven.
                If Not proposta.codVeiculoDivulgacao.Equals(Nothing) Then
                    If proposta.codVeiculoDivulgacao <= 0 Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.CodDvg_pven)
                    Else
                        PropostaInfo.CodDvg_pven = proposta.codVeiculoDivulgacao
                    End If
                Else
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.CodDvg_pven)
                End If
                ' The purpose number follows the same present-and-positive rule as the advertising
                ' vehicle code.
                If Not proposta.numFinalidade.Equals(Nothing) Then
                    If proposta.numFinalidade <= 0 Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumFin_pven)
                    Else
                        PropostaInfo.NumFin_pven = proposta.numFinalidade
                    End If
                Else
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumFin_pven)
                End If


                ' Nothing, a default value or 0 all null the hierarchy column; any other value is
                ' stored provisionally.
                If IsNothing(proposta.codigoHierarquia) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.CodHrq_pven)
                Else
                    If proposta.codigoHierarquia.Equals(Nothing) Or proposta.codigoHierarquia.Equals(0) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.CodHrq_pven)
                    Else
                        PropostaInfo.CodHrq_pven = proposta.codigoHierarquia
                    End If
                End If

                ' This block runs after the hierarchy block above and writes CodHrq_pven in both
                ' branches, so the final hierarchy always comes from the commission. With no
                ' commission it is null; otherwise it is what GerComissao returns for numComissao.
                If proposta.numComissao.Equals(0) Or proposta.numComissao = Nothing Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumComissao_pven)
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.CodHrq_pven)
                Else
                    PropostaInfo.NumComissao_pven = proposta.numComissao
                    ' The Using block disposes the GerComissao instance as soon as the hierarchy
                    ' code has been read.
                    Using gercomissaoi As New Talledex.UAU.Comp.GerComissao
                        PropostaInfo.CodHrq_pven = gercomissaoi.RetornaCodHierarquiaComissao(proposta.numComissao)
                    End Using
                End If

                ' Observation is nulled both when it is Nothing and when its text is empty, so an
                ' empty string is never stored.
                If IsNothing(proposta.observacao) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.Obs_pven)
                Else
                    If proposta.observacao.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.Obs_pven)
                    Else
                        PropostaInfo.Obs_pven = proposta.observacao
                    End If
                End If

                ' Contract type 0 is the only type that keeps the opportunity percentage and the
                ' AteHabiteSe flag.
                If proposta.tipoContrato = 0 Then
                    If proposta.procOportunidade.Equals(Nothing) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.PorcOportunidade_pven)
                    Else
                        PropostaInfo.PorcOportunidade_pven = proposta.procOportunidade
                    End If
                    PropostaInfo.AteHabiteSe_pven = IIf(proposta.AteHabiteSe = False, 0, 1)
                Else
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.PorcOportunidade_pven)
                    ' For every other contract type the opportunity percentage is null and
                    ' AteHabiteSe_pven is False.
                    PropostaInfo.AteHabiteSe_pven = False
                End If

                ' Types 1 and 2 fill the transfer day, tax and fee flags, the guarantee type,
                ' texts, value and date, and the fire-insurance data. Each optional item among
                ' them is nulled when zero or empty. Example: tipoContrato 1 with valorFianca 0
                ' gives a null ValFianca_pven.
                If proposta.tipoContrato = 1 Or proposta.tipoContrato = 2 Then
                    If proposta.diaRepasseAluguel.Equals(0) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DiaRepasse_pven)
                    Else
                        PropostaInfo.DiaRepasse_pven = proposta.diaRepasseAluguel
                    End If
                    PropostaInfo.CobrarImposto_pven = proposta.cobrarImposto
                    PropostaInfo.CobrarTaxaAdm_pven = proposta.cobrarTaxaAdmin
                    If proposta.tipoFianca.Equals(0) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.TipoFianca_pven)
                    Else
                        PropostaInfo.TipoFianca_pven = proposta.tipoFianca
                    End If
                    If String.IsNullOrEmpty(proposta.fianca1) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.Txt1Fianca_pven)
                    Else
                        PropostaInfo.Txt1Fianca_pven = proposta.fianca1
                    End If
                    If String.IsNullOrEmpty(proposta.fianca2) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.Txt2Fianca_pven)
                    Else
                        PropostaInfo.Txt2Fianca_pven = proposta.fianca2
                    End If
                    If String.IsNullOrEmpty(proposta.fianca3) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.Txt3Fianca_pven)
                    Else
                        PropostaInfo.Txt3Fianca_pven = proposta.fianca3
                    End If
                    ' Value fields treat both Nothing and 0 as absent; VB's Or evaluates both
                    ' comparisons.
                    If proposta.valorFianca.Equals(Nothing) Or proposta.valorFianca = 0 Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.ValFianca_pven)
                    Else
                        PropostaInfo.ValFianca_pven = proposta.valorFianca
                    End If
                    If proposta.dataFianca.Equals(Nothing) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataFianca_pven)
                    Else
                        PropostaInfo.DataFianca_pven = proposta.dataFianca
                    End If
                    If String.IsNullOrEmpty(proposta.nomeSeguradora) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NomeSegIncendio_pven)
                    Else
                        PropostaInfo.NomeSegIncendio_pven = proposta.nomeSeguradora
                    End If
                    If String.IsNullOrEmpty(proposta.numApoliceSeguroIncendio) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.ApoliceSegIncendio_pven)
                    Else
                        PropostaInfo.ApoliceSegIncendio_pven = proposta.numApoliceSeguroIncendio
                    End If
                    If proposta.valorSeguroIncendio.Equals(Nothing) Or proposta.valorSeguroIncendio = 0 Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.ValSegIncendio_pven)
                    Else
                        PropostaInfo.ValSegIncendio_pven = proposta.valorSeguroIncendio
                    End If
                    If proposta.dataSeguroIncendio.Equals(Nothing) Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataVencSegIncendio_pven)
                    Else
                        PropostaInfo.DataVencSegIncendio_pven = proposta.dataSeguroIncendio
                    End If
                Else
                    ' For all other types fixed defaults are written: transfer day 0, no tax, no
                    ' admin fee and guarantee type 1. The guarantee texts, values and insurance
                    ' columns are left untouched.
                    PropostaInfo.DiaRepasse_pven = 0
                    PropostaInfo.CobrarImposto_pven = 0
                    PropostaInfo.CobrarTaxaAdm_pven = 0
                    PropostaInfo.TipoFianca_pven = 1
                End If
                ' Contract start and end dates are nulled when unset; otherwise they are stored
                ' without their time of day, as with the proposal date.
                If proposta.dataIniContrato.Equals(Nothing) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataIniContrato_pven)
                Else
                    PropostaInfo.DataIniContrato_pven = proposta.dataIniContrato
                    PropostaInfo.DataIniContrato_pven = FormatDateTime(PropostaInfo.DataIniContrato_pven, DateFormat.ShortDate)
                End If
                If proposta.dataFimContrato.Equals(Nothing) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.DataFimContrato_pven)
                Else
                    PropostaInfo.DataFimContrato_pven = proposta.dataFimContrato
                    PropostaInfo.DataFimContrato_pven = FormatDateTime(PropostaInfo.DataFimContrato_pven, DateFormat.ShortDate)
                End If
                ' The three posting-history values are copied without any null handling.
                PropostaInfo.HistLanc_pven = proposta.hitoricoLancamento
                PropostaInfo.HistLancRec_pven = proposta.historicoParcRecebidas
                PropostaInfo.HistLancJurosCorrecao_pven = proposta.historicoLancJurosCorrecao

                ' An empty contract number gives a null ContratoCEF_pven.
                If String.IsNullOrEmpty(proposta.numContratoCEF) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.ContratoCEF_pven)
                Else
                    PropostaInfo.ContratoCEF_pven = proposta.numContratoCEF
                End If
                PropostaInfo.SPEDPisCofins_pven = proposta.spedPisCofins
                PropostaInfo.Atividade_pven = proposta.atividade
                ' The billing standard is kept only when present and positive.
                If proposta.numPadraoCobranca.Equals(Nothing) Or proposta.numPadraoCobranca <= 0 Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumPcb_pven)
                Else
                    PropostaInfo.NumPcb_pven = proposta.numPadraoCobranca
                End If

                ' The RET flag is always written as 0/1, while the RET number below depends on it.
                PropostaInfo.RET_pven = IIf(proposta.tributadoRET = False, 0, 1)

                ' NumRet_pven is stored only when tributadoRET is True. When it is False the
                ' column is nulled even if the request carries a number.
                If proposta.tributadoRET = True Then
                    PropostaInfo.NumRet_pven = proposta.numTributacaoRET
                Else
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumRet_pven)
                End If

                ' Fiscal service codes of zero or below are stored as null.
                If proposta.numServicoFiscal.Equals(Nothing) Or proposta.numServicoFiscal <= 0 Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.NumCsf_pven)
                Else
                    PropostaInfo.NumCsf_pven = proposta.numServicoFiscal
                End If

                ' The last-installment discount option becomes a 0/1 flag like the other booleans.
                PropostaInfo.UtilizarDescUltimaParc_pven = IIf(proposta.UtilizarDescontoUltimaParc = False, 0, 1)

                'Preencher DADOS RECEBIDOS VIA PARAMETRO
                'Tipo de Contrato
                If IsNothing(proposta.TipoContratoRec) Then
                    ' Each *Rec value below is checked twice: Nothing gives a null column here.
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.TipoContrato_pven)
                Else
                    ' A value that is present but whose text is empty is also stored as null. The
                    ' same two-step check repeats for amortization method, both price indexes,
                    ' interest application and the annual interest percentage.
                    If proposta.TipoContratoRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.TipoContrato_pven)
                    Else
                        PropostaInfo.TipoContrato_pven = proposta.TipoContratoRec
                    End If
                End If

                'Metodo de Amortização
                If IsNothing(proposta.MetodoAmortizacaoRec) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.MetodoAmortizacao_pven)
                Else
                    If proposta.MetodoAmortizacaoRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.MetodoAmortizacao_pven)
                    Else
                        PropostaInfo.MetodoAmortizacao_pven = proposta.MetodoAmortizacaoRec
                    End If
                End If

                'Indice Pre Obra
                If IsNothing(proposta.IndicePrecoPreObraRec) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.IndicPrecoPreObra_pven)
                Else
                    If proposta.IndicePrecoPreObraRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.IndicPrecoPreObra_pven)
                    Else
                        PropostaInfo.IndicPrecoPreObra_pven = proposta.IndicePrecoPreObraRec
                    End If
                End If

                'Indice Pos Obra
                If IsNothing(proposta.IndicePrecoPosObraRec) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.IndicePrecoPosObra_pven)
                Else
                    If proposta.IndicePrecoPosObraRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.IndicePrecoPosObra_pven)
                    Else
                        PropostaInfo.IndicePrecoPosObra_pven = proposta.IndicePrecoPosObraRec
                    End If
                End If

                'Aplicação Juros
                If IsNothing(proposta.AplicacaoJurosRec) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.AplicacaoJuros_pven)
                Else
                    If proposta.AplicacaoJurosRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.AplicacaoJuros_pven)
                    Else
                        PropostaInfo.AplicacaoJuros_pven = proposta.AplicacaoJurosRec
                    End If
                End If

                'Juros Anual
                If IsNothing(proposta.JurosAnualPercentualRec) Then
                    PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.JurosAnualPercent_pven)
                Else
                    If proposta.JurosAnualPercentualRec.ToString = "" Then
                        PropostaInfo.SetColumnNull(PropostaInfo.ColumnNames.JurosAnualPercent_pven)
                    Else
                        PropostaInfo.JurosAnualPercent_pven = proposta.JurosAnualPercentualRec
                    End If
                End If

                'Termo Reserva
                If Not proposta.TermoReserva.HasValue Then PropostaInfo.TermoReserva_pven = 1 Else PropostaInfo.TermoReserva_pven = proposta.TermoReserva

            Catch ex As Exception
                ' Throw without an argument rethrows the caught exception with its original stack
                ' trace, so callers see the real failure point.
                Throw
            End Try

            ' The object is returned filled but not persisted by this method.
            Return PropostaInfo
        End Function

        ''' <summary>
        ''' Turns each installment-parameter item into a PropostaModeloParcInfo and collects them in
        ''' one PropostaModeloParc, keeping the order of the input list. An empty list gives an
        ''' empty collection. A Nothing list makes the For Each fail, and that error is rethrown.
        ''' </summary>
        Private Function PreencherDadosParamModeloParcelas(propostaParamModeloParcelas As List(Of UAUApi.Models.ModeloVenda.PropostaParamModeloVenda), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaModeloParc
            Try
                'PRENCHER OS DADOS DE DA PROPOSTA PARAMENTRO MODELO DE PARCELA
                Dim oPropostaParamModeloParcelasInfo As Talledex.UAU.Repositorio.PropostaModeloParcInfo
                ' A single collection is created up front, and every item's record is added to it.
                Dim oPropostaParamModeloParcelas As New Talledex.UAU.Repositorio.PropostaModeloParc
                For Each ParamModeloParcItem In propostaParamModeloParcelas

                    ' A fresh info object per item keeps values from leaking between items,
                    ' because fields left unset stay at their new-object defaults.
                    oPropostaParamModeloParcelasInfo = New Talledex.UAU.Repositorio.PropostaModeloParcInfo

                    With ParamModeloParcItem
                        'Numero Proposta
                        If numProposta.Equals(0) Then
                            ' Either branch stores numProposta's value, so a 0 passed in is stored
                            ' as 0.
                            oPropostaParamModeloParcelasInfo.NumProp_pmp = 0
                        Else
                            oPropostaParamModeloParcelasInfo.NumProp_pmp = numProposta
                        End If
                        oPropostaParamModeloParcelasInfo.NumParam_pmp = .numParametro

                        ' Parametros da Parcela
                        oPropostaParamModeloParcelasInfo.TipoPar_pmp = .tipoParcela
                        ' The next line derives the per-installment value as the total divided by
                        ' this count, rounded to 2 decimals. For example, 1000 over 3 installments
                        ' gives 333.33, so numParcela is expected to be nonzero.
                        oPropostaParamModeloParcelasInfo.NumParc_pmp = .numParcela

                        'provisoriamente até termos também o percentual da parcela
                        oPropostaParamModeloParcelasInfo.Valor_pmp = Math.Round(.valorTotalParcela / .numParcela, 2)
                        oPropostaParamModeloParcelasInfo.PorcParc_pmp = 0.0
                        ' Interest arrives as a percentage and is stored as a fraction: 12 becomes
                        ' 0.12.
                        oPropostaParamModeloParcelasInfo.PorcJuros_pmp = .juros / 100
                        oPropostaParamModeloParcelasInfo.CodTv_pmp = .frequencia
                        oPropostaParamModeloParcelasInfo.IdxReaj_pmp = .reajuste
                        oPropostaParamModeloParcelasInfo.Amort_pmp = .amortizacao
                        oPropostaParamModeloParcelasInfo.BeginEnd_pmp = .beginEnd
                        oPropostaParamModeloParcelasInfo.DataParc_pmp = .dataParcela
                        oPropostaParamModeloParcelasInfo.DataJuros_pmp = .dataJuros
                        oPropostaParamModeloParcelasInfo.DataReaj_pmp = .dataReajuste
                        oPropostaParamModeloParcelasInfo.DtJurosComJuros_pmp = .JurosComJuros
                        ' The numeric tipoValor becomes a Boolean, with any nonzero value meaning
                        ' True.
                        oPropostaParamModeloParcelasInfo.TipoValor_pmp = .tipoValor <> 0
                        oPropostaParamModeloParcelasInfo.CarenciaAtraso_pmp = .carenciaAtraso
                        oPropostaParamModeloParcelasInfo.CarenciaAtrasoCorrecao_pmp = .carenciaAtrasoCorrecao

                        oPropostaParamModeloParcelasInfo.CobrarJurosProRata_pmp = .cobrarJurosProRata

                        'PROPRIEDADES ADICIONADOS COM A DEMANDA 49022
                        If .dataSegundoJuros.Equals(Nothing) Then
                            ' An unset second-interest date becomes a null column rather than a
                            ' default date.
                            oPropostaParamModeloParcelasInfo.SetColumnNull(oPropostaParamModeloParcelasInfo.ColumnNames.DataSegJuros_pmp)
                        Else
                            oPropostaParamModeloParcelasInfo.DataSegJuros_pmp = .dataSegundoJuros
                        End If

                        ' The second-interest percentage is nulled when absent or 0; otherwise it
                        ' is stored as a fraction, so 6 becomes 0.06.
                        If Not .percentualSegundoJuros.Equals(Nothing) Then
                            If .percentualSegundoJuros = 0 Then
                                oPropostaParamModeloParcelasInfo.SetColumnNull(oPropostaParamModeloParcelasInfo.ColumnNames.PorcSegJuros_pmp)
                            Else
                                oPropostaParamModeloParcelasInfo.PorcSegJuros_pmp = .percentualSegundoJuros / 100
                            End If
                        Else
                            oPropostaParamModeloParcelasInfo.SetColumnNull(oPropostaParamModeloParcelasInfo.ColumnNames.PorcSegJuros_pmp)
                        End If

                        ' Like tipoValor, any nonzero value of cobrarJurosProRataPrimeiroMes is
                        ' stored as True.
                        oPropostaParamModeloParcelasInfo.CobrarJurosProRataPrimeiroMes_pmp = .cobrarJurosProRataPrimeiroMes <> 0

                        'PROPRIIDADE ADICIONADA NA DEMANDA 53079
                        If .competencia.Equals(0) Then
                            ' Both branches give the competencia value itself, so 0 stays 0.
                            oPropostaParamModeloParcelasInfo.Competencia_pmp = 0
                        Else
                            oPropostaParamModeloParcelasInfo.Competencia_pmp = .competencia
                        End If

                    End With

                    ' The record is appended only after all its fields are set.
                    oPropostaParamModeloParcelas.AddNew(oPropostaParamModeloParcelasInfo)
                    ' The DefaultView filter is cleared after each addition, so no filter is left
                    ' on that view when the collection is returned.
                    oPropostaParamModeloParcelas.DefaultView.Filter = ""
                Next

                ' The returned collection holds exactly one record per input item.
                Return oPropostaParamModeloParcelas

            Catch ex As Exception
                ' Failures are passed on unchanged, as in the proposal mapper.
                Throw
            End Try
        End Function
    End Class
End Namespace
