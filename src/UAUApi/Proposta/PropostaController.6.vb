' Builds the repository collections for a sale proposal from the API request models: installment
' parameters, generated installments, commissions and their split per installment, items, clients,
' index plans, insurance and retention costs. Each Preencher method creates an empty repository
' collection, makes one Info row per input element, copies or converts its fields, adds the row
' with AddNew and returns the collection to the caller. The methods share no state, and every one
' takes the proposal number so each row carries it as its key. Only PreencherDadosParcelasGeradas
' asks for existing data, getting the last generated installment from GerPropostaVenda. It uses
' that row to number new installments after the stored ones.
Imports System.Web.Http
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web.Http.Controllers
Imports System.Net.Http

Imports UAU.Comp
Imports UAU.Repositorio
Imports UAUApi.Models.Proposta
Imports Talledex.UAU.WUI
Imports UAU.DAL
Imports UAU.Helpers
Imports UAU.ContratosVendas.AppServices
Imports UAUApi.Models
Imports UAU.Fiscal
Imports UAU.VendasProxy
Imports System.Web.Http.Results
Imports UAU.Geral.AppService
Imports UAU.NotasFiscais.AppServices


Namespace Proposta


    Partial Public Class PropostaController
        Inherits ApiController


        ''' <summary>
        ''' Turns each installment-parameter model into one PropostaLogParc row for numProposta, in
        ''' list order. Along the way it rescales percentages, trims dates to their day part and
        ''' fills default or null values where the model leaves a field empty. An empty list returns
        ''' an empty collection.
        ''' </summary>
        Private Function PreencherDadosParamParcelas(propostaParamParcelas As List(Of UAUApi.Models.Proposta.propostaParametroParcelas), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaLogParc

            ' The Try only rethrows with Throw, which keeps the original stack trace, so any
            ' conversion or AddNew failure reaches the caller unchanged; the other methods here
            ' follow the same pattern.
            Try
                Dim propParcela As New Talledex.UAU.Repositorio.PropostaLogParc

                For Each parametro In propostaParamParcelas
                    Dim propParametro As New Talledex.UAU.Repositorio.PropostaLogParcInfo
                    With parametro
                        ' A proposal number of 0 is written as 0, so rows built before the
                        ' proposal has a number still carry a key value.
                        If numProposta.Equals(0) Then
                            propParametro.NumProp_plp = 0
                        Else
                            propParametro.NumProp_plp = numProposta
                        End If
                        propParametro.NumParam_plp = .NumParametro
                        propParametro.TipoPar_plp = .tipoParcela
                        propParametro.NumParc_plp = .numParcela

                        If .numParcela = 0 AndAlso .valorParcela = 0 Then
                            propParametro.Valor_plp = 0
                        Else
                            propParametro.Valor_plp = .valorParcela
                        End If

                        ' The request sends interest as a percentage and the row stores it as a
                        ' fraction, so 1.5 becomes 0.015.
                        propParametro.PorcJuros_plp = .juros / 100
                        propParametro.CodTv_plp = .frequencia
                        propParametro.IdxReaj_plp = .reajuste
                        propParametro.Amort_plp = .amortizacao
                        propParametro.BeginEnd_plp = .beginEnd

                        propParametro.DataParc_plp = .dataParcela
                        ' Reassigning the short-date text of the value keeps only its date part,
                        ' so a time sent with the date is not stored; the two dates below are
                        ' handled the same way.
                        propParametro.DataParc_plp = FormatDateTime(propParametro.DataParc_plp, DateFormat.ShortDate)

                        propParametro.DataJuros_plp = .dataJuros
                        propParametro.DataJuros_plp = FormatDateTime(propParametro.DataJuros_plp, DateFormat.ShortDate)

                        propParametro.DataReaj_plp = .dataReajuste
                        propParametro.DataReaj_plp = FormatDateTime(propParametro.DataReaj_plp, DateFormat.ShortDate)

                        propParametro.DtJurosComJuros_plp = .jurosComJuros
                        ' A plan index group of 0 means none was chosen, and group 1 is stored in
                        ' its place; any other number is kept as sent.
                        propParametro.GrupoIdx_plp = IIf(.planoIndexParcela = 0, 1, .planoIndexParcela)

                        ' The numeric tipoValor becomes a Boolean: 0 gives False and any other
                        ' value, such as 2, gives True.
                        propParametro.TipoValor_plp = (.tipoValor <> 0)
                        propParametro.CarenciaAtraso_plp = .carenciaAtraso
                        propParametro.CarenciaAtrasoCorrecao_plp = .carenciaAtrasoCorrecao
                        propParametro.CobrarJurosProRata_plp = .cobrarJurosProRata

                        ' An absent second-interest date leaves the column null rather than
                        ' storing a default date.
                        If .dataSegundoJuros.Equals(Nothing) Then
                            propParametro.SetColumnNull(propParametro.ColumnNames.DataSegJuros_plp)
                        Else
                            propParametro.DataSegJuros_plp = .dataSegundoJuros
                            propParametro.DataSegJuros_plp = FormatDateTime(propParametro.DataSegJuros_plp, DateFormat.ShortDate)
                        End If

                        ' A missing or zero second-interest percentage leaves the column null;
                        ' otherwise it is turned into a fraction like the first interest, so 2
                        ' becomes 0.02.
                        If .percentualSegundoJuros.Equals(Nothing) OrElse .percentualSegundoJuros = 0 Then
                            propParametro.SetColumnNull(propParametro.ColumnNames.PorcSegJuros_plp)
                        Else
                            propParametro.PorcSegJuros_plp = .percentualSegundoJuros / 100
                        End If

                        ' Only the value 1 switches this flag on; 0, 2 or any other number stores
                        ' False.
                        propParametro.CobrarJurosProRataPrimeiroMes_plp = (.cobrarJurosProRataPrimeiroMes = 1)

                        ' A missing competence is stored as 0 so the column always has a value.
                        If .competencia.Equals(Nothing) Then
                            propParametro.Competencia_plp = 0
                        Else
                            propParametro.Competencia_plp = .competencia
                        End If

                    End With

                    propParcela.AddNew(propParametro)
                    propParcela.DefaultView.Filter = ""
                Next
                Return propParcela
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Converts the generated installments into PropostaParcela rows for numProposta. It first
        ''' maps each component object to the API model with Utilitarios.ConvertModelOrInfo, then
        ''' gives each row its generated-installment number and copies the schedule fields. It fills
        ''' fixed charge flags and nulls empty dates and percentages.
        ''' </summary>
        Private Function PreencherDadosParcelasGeradas(listaParcelasGeradas As List(Of Talledex.UAU.Comp.PropostaParcelasGeradas), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaParcela
            Try
                Dim objPropostaParceladaProposta As New Talledex.UAU.Repositorio.PropostaParcela
                Dim listaParcelasGeradasModel As New List(Of UAUApi.Models.ModeloVenda.PropostaParcelasGeradas)
                Dim propostaParcelasGeradasConvert As New UAUApi.Models.ModeloVenda.PropostaParcelasGeradas
                Dim propostaParcelasGeradasInfo As New Talledex.UAU.Repositorio.PropostaParcelaInfo
                Dim ultimaParcela As Integer = Nothing
                Dim objComp As New Talledex.UAU.Comp.GerPropostaVenda
                Dim rstUltimaParcela As New ADODB.Recordset

                For Each objPropParcelasGeradasComp As Talledex.UAU.Comp.PropostaParcelasGeradas In listaParcelasGeradas
                    propostaParcelasGeradasConvert = New UAUApi.Models.ModeloVenda.PropostaParcelasGeradas
                    ' Each component object is mapped onto a fresh API model, so the second loop
                    ' reads the same data through the model's property names.
                    propostaParcelasGeradasConvert = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.ModeloVenda.PropostaParcelasGeradas)(objPropParcelasGeradasComp, Nothing)
                    listaParcelasGeradasModel.Add(propostaParcelasGeradasConvert)
                Next

                objPropostaParceladaProposta = New Talledex.UAU.Repositorio.PropostaParcela

                ultimaParcela = 0

                ' The last stored installment is fetched once, before the loop, so every new row
                ' is counted from the same base value.
                rstUltimaParcela = objComp.ConsultarUltimaParcelaGerada(numProposta)


                For Each parcelaGerada As UAUApi.Models.ModeloVenda.PropostaParcelasGeradas In listaParcelasGeradasModel

                    propostaParcelasGeradasInfo = New Talledex.UAU.Repositorio.PropostaParcelaInfo
                    propostaParcelasGeradasInfo.NumProp_ppar = numProposta
                    propostaParcelasGeradasInfo.NumParc_ppar = parcelaGerada.numeroParcela

                    propostaParcelasGeradasInfo.Tipo_pPar = parcelaGerada.tipoParcela

                    ' A chaveParcelaGerada of 0 marks a row without a number yet; a nonzero key is
                    ' an existing installment and keeps its number, and it does not advance the
                    ' counter.
                    If parcelaGerada.chaveParcelaGerada = 0 Then
                        ' With nothing stored yet, new rows are numbered 1, 2, 3... in order and
                        ' Origem_ppar takes the same number.
                        If rstUltimaParcela.EOF Then
                            ultimaParcela = ultimaParcela + 1
                            propostaParcelasGeradasInfo.NumParcGer_ppar = ultimaParcela
                            propostaParcelasGeradasInfo.Origem_ppar = propostaParcelasGeradasInfo.NumParcGer_ppar
                        Else
                            ' New rows are numbered after the stored maximum: with 12 stored, the
                            ' input new, key 7, new gives 13, 7 and 14, and Origem_ppar repeats
                            ' each number.
                            ultimaParcela = ultimaParcela + 1
                            ' The stored number is read from the recordset's current row, the one
                            ' ConsultarUltimaParcelaGerada returned for this proposal.
                            propostaParcelasGeradasInfo.NumParcGer_ppar = rstUltimaParcela.Fields.Item("NumParcGer_ppar").Value + ultimaParcela
                            propostaParcelasGeradasInfo.Origem_ppar = propostaParcelasGeradasInfo.NumParcGer_ppar
                        End If
                    Else
                        propostaParcelasGeradasInfo.NumParcGer_ppar = parcelaGerada.chaveParcelaGerada
                        propostaParcelasGeradasInfo.Origem_ppar = parcelaGerada.chaveParcelaGerada
                    End If

                    propostaParcelasGeradasInfo.Data_ppar = parcelaGerada.dataVencimento
                    propostaParcelasGeradasInfo.Valor_ppar = parcelaGerada.valorParcela
                    propostaParcelasGeradasInfo.JurosParc_ppar = parcelaGerada.jurosParcela
                    propostaParcelasGeradasInfo.CodTv_ppar = parcelaGerada.tipoVencimentoParcela
                    propostaParcelasGeradasInfo.CodIdx_ppar = parcelaGerada.planoIndexReajuste
                    propostaParcelasGeradasInfo.AmortParc_ppar = parcelaGerada.amortizacaoParcela
                    propostaParcelasGeradasInfo.BeginEndParc_ppar = parcelaGerada.beginEndParcela
                    propostaParcelasGeradasInfo.DataIdxParc_ppar = parcelaGerada.dataPlanoIndexParcela
                    propostaParcelasGeradasInfo.DataJurParc_ppar = parcelaGerada.dataJurosParcela

                    propostaParcelasGeradasInfo.TotParc_ppar = parcelaGerada.qtdTotalParcela
                    propostaParcelasGeradasInfo.DataParc_ppar = parcelaGerada.dataIncioParcela

                    propostaParcelasGeradasInfo.GrupoIdx_ppar = parcelaGerada.planoIndexParcela
                    propostaParcelasGeradasInfo.GrupoParc_ppar = parcelaGerada.grupoParcela

                    ' Every generated row is written with CobrarMulta and CobrarJurosAtr set to 1
                    ' and CobrarImposto and CobrarCPMF set to 0, whatever the input holds.
                    propostaParcelasGeradasInfo.CobrarMulta_ppar = 1
                    propostaParcelasGeradasInfo.CobrarJurosAtr_ppar = 1
                    propostaParcelasGeradasInfo.CobrarImposto_ppar = 0
                    propostaParcelasGeradasInfo.CobrarCPMF_ppar = 0

                    ' The group total is rounded to a whole number with Math.Round's default
                    ' midpoint-to-even rule, so 2.5 becomes 2 and 3.5 becomes 4.
                    propostaParcelasGeradasInfo.TotParcGrupo_ppar = Math.Round(parcelaGerada.qtdTotalGrupo)
                    propostaParcelasGeradasInfo.DtJurosComJuros_ppar = parcelaGerada.jurosComJuros
                    propostaParcelasGeradasInfo.NumMdrPreferencial_ppar = parcelaGerada.meioPreferencialRecebimento

                    ' Both a missing value and Date.MinValue count as no rent start date, and
                    ' either one leaves the column null.
                    If parcelaGerada.dataInicioAluguel.Equals(Nothing) Then
                        propostaParcelasGeradasInfo.SetColumnNull(propostaParcelasGeradasInfo.ColumnNames.DataIniPeriodoAluguel_ppar)
                    ElseIf parcelaGerada.dataInicioAluguel = Date.MinValue Then
                        propostaParcelasGeradasInfo.SetColumnNull(propostaParcelasGeradasInfo.ColumnNames.DataIniPeriodoAluguel_ppar)
                    Else
                        propostaParcelasGeradasInfo.DataIniPeriodoAluguel_ppar = parcelaGerada.dataInicioAluguel
                    End If


                    ' The second-interest date is nulled on the same two conditions as the rent
                    ' start date.
                    If parcelaGerada.dataSegundoJuros.Equals(Nothing) Then
                        propostaParcelasGeradasInfo.SetColumnNull(propostaParcelasGeradasInfo.ColumnNames.DataSegJuros_ppar)
                    ElseIf parcelaGerada.dataSegundoJuros = Date.MinValue Then
                        propostaParcelasGeradasInfo.SetColumnNull(propostaParcelasGeradasInfo.ColumnNames.DataSegJuros_ppar)
                    Else
                        propostaParcelasGeradasInfo.DataSegJuros_ppar = parcelaGerada.dataSegundoJuros
                    End If

                    ' The percentage is kept only when a second-interest date exists and the
                    ' percentage is present and nonzero, so a percentage sent without a date is
                    ' dropped. Here it is stored as sent, not divided by 100.
                    If Not parcelaGerada.dataSegundoJuros.HasValue OrElse Not parcelaGerada.percentualSegundoJuros.HasValue OrElse parcelaGerada.percentualSegundoJuros = 0.00 Then
                        propostaParcelasGeradasInfo.SetColumnNull(propostaParcelasGeradasInfo.ColumnNames.PorcSegJuros_ppar)
                    Else
                        propostaParcelasGeradasInfo.PorcSegJuros_ppar = parcelaGerada.percentualSegundoJuros
                    End If

                    propostaParcelasGeradasInfo.CarenciaAtraso_ppar = parcelaGerada.carenciaAtraso
                    propostaParcelasGeradasInfo.CarenciaAtrasoCorrecao_ppar = parcelaGerada.carenciaAtrasoCorrecao
                    propostaParcelasGeradasInfo.CobrarJurosProRata_ppar = parcelaGerada.cobrarJurosProRata
                    ' Any nonzero value turns this flag on, so both 1 and 2 store True.
                    propostaParcelasGeradasInfo.CobrarJurosProRataPrimeiroMes_ppar = (parcelaGerada.cobrarJurosProRataPrimeiroMes <> 0)
                    propostaParcelasGeradasInfo.CobrarTaxaAdm_ppar = parcelaGerada.cobrarTaxaAdministrativa

                    objPropostaParceladaProposta.AddNew(propostaParcelasGeradasInfo)

                Next
                Return objPropostaParceladaProposta
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaComissao row per commission model, numbered 1, 2, 3 and so on in list
        ''' order through numComissao. It applies the cargo and release-rule defaults and, for
        ''' full-payment credits, records surcharge and discount with the authenticated user and the
        ''' current time.
        ''' </summary>
        Private Function PreencherDadosComissao(propostaComissao As List(Of UAUApi.Models.Proposta.comissaoProposta), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaComissao
            Dim numComissao As Long = 1


            Try

                Dim objPropostaComissao As New Talledex.UAU.Repositorio.PropostaComissao

                For Each Item In propostaComissao
                    Dim propostaComissoes As New Talledex.UAU.Repositorio.PropostaComissaoInfo

                    With Item
                        If numProposta.Equals(0) Then
                            propostaComissoes.NumProp_pcs = 0
                        Else
                            propostaComissoes.NumProp_pcs = numProposta
                        End If

                        ' Num_pcs follows list position, so reordering the input list renumbers
                        ' the commissions.
                        propostaComissoes.Num_pcs = numComissao
                        propostaComissoes.CodPes_pcs = .codPessoa
                        propostaComissoes.PorcComissao_pcs = .PorcComissao

                        propostaComissoes.ValComissao_pcs = .valorComissao

                        propostaComissoes.TipoPgto_pcs = .tipoPagamento
                        propostaComissoes.TipoLanc_pcs = .tipoLancamento
                        propostaComissoes.GerarProcesso_pcs = .gerarProcesso

                        propostaComissoes.IndicaCaptador_pcs = .indicaCaptador

                        ' Without a cargo code the row has no CodCad and is marked as outside the
                        ' hierarchy; any non-empty code marks it as part of the hierarchy.
                        If String.IsNullOrEmpty(.codigoCargo) = True Then
                            propostaComissoes.SetColumnNull(propostaComissoes.ColumnNames.CodCad_pcs)
                            propostaComissoes.ParteHierarquia_pcs = False
                        Else
                            propostaComissoes.CodCad_pcs = .codigoCargo
                            propostaComissoes.ParteHierarquia_pcs = True
                        End If

                        propostaComissoes.GerarComissao_pcs = .gerarComissao

                        ' When regraLiberacao is missing, the sobreRecebimento value is stored as
                        ' the release rule instead.
                        If .regraLiberacao.HasValue Then
                            propostaComissoes.RegraLiberacao_pcs = .regraLiberacao
                        Else
                            propostaComissoes.RegraLiberacao_pcs = .sobreRecebimento
                        End If

                        ' Surcharge and discount are recorded only for a credit paid in full; for
                        ' any other pair, ValAcrescimo_pcs and ValDesconto_pcs are not set here.
                        ' Both conditions are evaluated, since And does not short-circuit.
                        If .tipoLancamento = eTipoLancamento.Credito And .tipoPagamento = eTipoPagamento.Cheio Then
                            ' A positive surcharge also stores the upper-cased authenticated user
                            ' and the current time; zero or a negative value is stored as 0 with
                            ' no user or date.
                            If .valorAcrescimo > 0 Then
                                propostaComissoes.ValAcrescimo_pcs = .valorAcrescimo
                                propostaComissoes.UsrAcrescimo_pcs = AutenticadorHandler.UsuarioAutenticado.ToUpper
                                propostaComissoes.DataAcrescimo_pcs = DateTime.Now
                            Else
                                propostaComissoes.ValAcrescimo_pcs = 0
                            End If

                            ' Discounts follow the same rule: only a positive value is kept and
                            ' stamped, and anything else becomes 0.
                            If .valorDesconto > 0 Then
                                propostaComissoes.ValDesconto_pcs = .valorDesconto
                                propostaComissoes.UsrDesconto_pcs = AutenticadorHandler.UsuarioAutenticado.ToUpper
                                propostaComissoes.DataDesconto_pcs = DateTime.Now
                            Else
                                propostaComissoes.ValDesconto_pcs = 0
                            End If
                        End If

                    End With
                    objPropostaComissao.AddNew(propostaComissoes)
                    objPropostaComissao.DefaultView.Filter = ""
                    numComissao = numComissao + 1
                Next

                Return objPropostaComissao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaComissaoParcelamento row per element, splitting a commission across
        ''' installments. It works out the release form when none is sent and nulls the optional
        ''' installment and deed-status columns.
        ''' </summary>
        Private Function PreencherDadosComissaoParcelamento(propostaComissaoParc As List(Of UAUApi.Models.Proposta.ComissaoParcelamento), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaComissaoParcelamento

            Dim objPropComissaoParcelamento As New Talledex.UAU.Repositorio.PropostaComissaoParcelamento

            Try
                For Each Item In propostaComissaoParc
                    Dim propostaComissaoParcelamento As New Talledex.UAU.Repositorio.PropostaComissaoParcelamentoInfo

                    If IsNothing(numProposta) Then
                        propostaComissaoParcelamento.NumProp_pcp = 0
                    Else
                        propostaComissaoParcelamento.NumProp_pcp = numProposta
                    End If

                    ' The row links to its commission through NumComissaoParc, which must match a
                    ' Num_pcs produced by PreencherDadosComissao, counted from 1 in list order.
                    propostaComissaoParcelamento.NumPcs_pcp = Item.NumComissaoParc
                    propostaComissaoParcelamento.NumParcel_pcp = Item.NumeroParcela
                    propostaComissaoParcelamento.PorcentRec_pcp = Item.porcentagemRecebimento
                    propostaComissaoParcelamento.PorcentParcCom_pcp = Item.porcentualComissao


                    'Contrario do que foi pedido esta definindo a forma de liberação como preenchimento manual de porcentagem
                    If Item.FormaLiberacao Is Nothing Then
                        ' With no release form sent, a receipt percentage above zero means it was
                        ' filled in by hand: 30 gives Manual, while 0 gives Automatico.
                        If Item.porcentagemRecebimento > 0 Then
                            propostaComissaoParcelamento.FormaLiberacao_pcp = eFormaLiberacao.Manual
                        Else
                            propostaComissaoParcelamento.FormaLiberacao_pcp = eFormaLiberacao.Automatico
                        End If
                    Else
                        propostaComissaoParcelamento.FormaLiberacao_pcp = Item.FormaLiberacao
                    End If

                    ' A missing proposal installment number is written as an explicit null column
                    ' rather than a default value.
                    If Item.NumeroParcelaProposta.HasValue Then
                        propostaComissaoParcelamento.NumParcelaProposta_pcp = Item.NumeroParcelaProposta
                    Else
                        propostaComissaoParcelamento.SetColumnNull("NumParcelaProposta_pcp")
                    End If

                    ' An empty or missing TipoParcela leaves TipoPar_pcp unset instead of writing
                    ' an empty string.
                    If Not String.IsNullOrEmpty(Item.TipoParcela) Then
                        propostaComissaoParcelamento.TipoPar_pcp = Item.TipoParcela
                    End If

                    ' A missing deed status code is also written as a null column.
                    If Item.CodigoStatusescritura.HasValue Then
                        propostaComissaoParcelamento.CodigoStatusEscritura_pcp = Item.CodigoStatusescritura
                    Else
                        propostaComissaoParcelamento.SetColumnNull("CodigoStatusEscritura_pcp")
                    End If

                    objPropComissaoParcelamento.AddNew(propostaComissaoParcelamento)
                    objPropComissaoParcelamento.DefaultView.Filter = ""
                Next

                Return objPropComissaoParcelamento

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaItens row per item, stamping each with numProposta and the same
        ''' codigoEmpresa, and copies product, customization, price, quantity, contract and
        ''' commission fields unchanged.
        ''' </summary>
        Private Function PreencherDadosPropostaItens(propostaItens As List(Of UAUApi.Models.Proposta.itensProposta), numProposta As Integer, codigoEmpresa As Short) As Talledex.UAU.Repositorio.PropostaItens


            Try

                Dim objPropostaItens As New Talledex.UAU.Repositorio.PropostaItens

                For Each Item In propostaItens
                    Dim itensProposta As New Talledex.UAU.Repositorio.PropostaItensInfo

                    With Item
                        If numProposta.Equals(0) Then
                            itensProposta.NumProp_pit = 0
                        Else
                            itensProposta.NumProp_pit = numProposta
                        End If

                        itensProposta.Empresa_pit = codigoEmpresa
                        itensProposta.Prod_pit = .codProduto
                        itensProposta.NumPer_pit = .NumPersonalizacao
                        itensProposta.PrecoProd_pit = .precoProduto
                        itensProposta.Qtde_pit = .qtdeProduto
                        itensProposta.Contrato_pit = .Contrato
                        itensProposta.Item_pit = .itemProduto
                        itensProposta.ValComissaoDir_pit = .valComissaoDireta
                        itensProposta.PorcentComissao_pit = .porcentualComissao

                    End With
                    objPropostaItens.AddNew(itensProposta)
                    ' AddNew leaves the view filtered to this item's key; the save walks every item.
                    objPropostaItens.DefaultView.Filter = ""
                Next
                Return objPropostaItens
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaClientes row per client of the proposal, with the client number,
        ''' holder percentage and client type copied as sent.
        ''' </summary>
        Private Function PreencherDadosPropostaCliente(propostaCliente As List(Of UAUApi.Models.Proposta.propostaCliente), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaClientes


            Try
                Dim objPropostaCliente As New Talledex.UAU.Repositorio.PropostaClientes

                For Each item In propostaCliente
                    Dim propostaClientes As New Talledex.UAU.Repositorio.PropostaClientesInfo

                    With item
                        If numProposta.Equals(0) Then
                            propostaClientes.NumProp_pcli = 0
                        Else
                            propostaClientes.NumProp_pcli = numProposta
                        End If
                        propostaClientes.NumPptCliente_pcli = .numCliente
                        propostaClientes.PorcTitular_Pcli = .porcTitular
                        propostaClientes.Tipo_Pcli = .tipocliente
                        ' The boleto flag is written as an explicit Boolean: anything that does
                        ' not test True is stored as False.
                        If .emiteBoleto Then
                            propostaClientes.EmiteBoleto_pcli = True
                        Else
                            propostaClientes.EmiteBoleto_pcli = False
                        End If
                    End With
                    objPropostaCliente.AddNew(propostaClientes)
                    objPropostaCliente.DefaultView.Filter = ""
                Next
                Return objPropostaCliente

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaPlanoIndexador row per element, tying a readjustment date to an index
        ''' group and the index plan code that applies from that date.
        ''' </summary>
        Private Function PreencerDadosPropostaPlanoIndex(propostaPlanoIndex As List(Of UAUApi.Models.Proposta.propostaPlanoIndex), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaPlanoIndexador

            Try


                Dim objPropostaPlanoIndex As New Talledex.UAU.Repositorio.PropostaPlanoIndexador

                For Each item In propostaPlanoIndex

                    Dim propostaPlanoIndexador As New Talledex.UAU.Repositorio.PropostaPlanoIndexadorInfo

                    With item
                        If numProposta.Equals(0) Then
                            propostaPlanoIndexador.NumProp_ppi = 0
                        Else
                            propostaPlanoIndexador.NumProp_ppi = numProposta
                        End If
                        propostaPlanoIndexador.Data_ppi = .dataReajuste
                        propostaPlanoIndexador.GrupoIdx_ppi = .numGrupoPlanoIdx
                        propostaPlanoIndexador.CodIdx_ppi = .codigoPlanoIndexador

                    End With
                    objPropostaPlanoIndex.AddNew(propostaPlanoIndexador)
                    objPropostaPlanoIndex.DefaultView.Filter = ""
                Next
                Return objPropostaPlanoIndex

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one PropostaVendaSeguro row per insurance entry. Unlike the commission stamps,
        ''' registration date and user are copied from the request, not taken from the clock or the
        ''' authenticated user.
        ''' </summary>
        Private Function PreencherDadosPropostaSeguro(propostaSeguro As List(Of UAUApi.Models.Proposta.propostaSeguro), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaVendaSeguro

            Try


                Dim objPropostaSeguro As New Talledex.UAU.Repositorio.PropostaVendaSeguro

                For Each item In propostaSeguro
                    Dim propostaVendaSeguro As New Talledex.UAU.Repositorio.PropostaVendaSeguroInfo

                    With item
                        If numProposta.Equals(0) Then
                            propostaVendaSeguro.NumProp_pvseg = 0
                        Else
                            propostaVendaSeguro.NumProp_pvseg = numProposta
                        End If
                        propostaVendaSeguro.Tipo_pvseg = .tipoSeguro
                        propostaVendaSeguro.PorTaxa_pvseg = .porTaxa
                        propostaVendaSeguro.Valor_pvseg = .valor
                        propostaVendaSeguro.Cap_pvseg = .cap
                        propostaVendaSeguro.DataCad_pvseg = .dataCadastro
                        propostaVendaSeguro.UsrCad_pvseg = .usuarioCadastro

                    End With
                    objPropostaSeguro.AddNew(propostaVendaSeguro)
                    objPropostaSeguro.DefaultView.Filter = ""

                Next
                Return objPropostaSeguro

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Takes a single retention model, not a list, and returns a collection holding exactly one
        ''' row. That row carries the proposal number and the maximum retention value.
        ''' </summary>
        Private Function PreencherDadosCustaRetencao(propostaCustasRetencao As UAUApi.Models.Proposta.CustasRetencaoProposta, numProposta As Integer) As Talledex.UAU.Repositorio.PropostaCustasRetencao
            Try


                Dim objPropostaCustasRetencao As New Talledex.UAU.Repositorio.PropostaCustasRetencao

                Dim custasRetencao As New Talledex.UAU.Repositorio.PropostaCustasRetencaoInfo

                With propostaCustasRetencao
                    If numProposta.Equals(0) Then
                        custasRetencao.NumPropPven_pcr = 0
                    Else
                        custasRetencao.NumPropPven_pcr = numProposta
                    End If
                    ' The model's valorRetencao becomes the maximum value ValMaximo_pcr on the
                    ' header row, while the amounts for each installment come from
                    ' PreencherDadosCustaRetencaoParcela.
                    custasRetencao.ValMaximo_pcr = .valorRetencao

                End With
                objPropostaCustasRetencao.AddNew(custasRetencao)
                Return objPropostaCustasRetencao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one retention row per installment, with due date, amount, the admin-fee and CPMF
        ''' flags and the repass account code, all keyed by numProposta.
        ''' </summary>
        Private Function PreencherDadosCustaRetencaoParcela(propostaCustasRetencaoParcela As List(Of UAUApi.Models.Proposta.PropostaCustasRetencaoParc), numProposta As Integer) As Talledex.UAU.Repositorio.PropostaCustasRetencaoParcela

            Try
                Dim objPropostaCustasRetPar As New Talledex.UAU.Repositorio.PropostaCustasRetencaoParcela

                For Each item In propostaCustasRetencaoParcela
                    Dim customasRetencaoParcela As New Talledex.UAU.Repositorio.PropostaCustasRetencaoParcelaInfo

                    With item
                        If numProposta.Equals(0) Then
                            customasRetencaoParcela.NumPropPcr_pcrp = 0
                        Else
                            customasRetencaoParcela.NumPropPcr_pcrp = numProposta
                        End If
                        customasRetencaoParcela.NumParc_pcrp = .NumParcela
                        customasRetencaoParcela.DataVenc_pcrp = .dataVencimento
                        customasRetencaoParcela.ValRetencao_pcrp = .valorRetencao
                        customasRetencaoParcela.CobrarTxAdm_pcrp = .cobrarTaxaAdm
                        customasRetencaoParcela.CobrarCPMF_pcrp = .CobrarCPMF
                        ' The request's codigoCap is stored as the repass account CapRepasse_pcrp.
                        customasRetencaoParcela.CapRepasse_pcrp = .codigoCap
                    End With
                    objPropostaCustasRetPar.AddNew(customasRetencaoParcela)
                    objPropostaCustasRetPar.DefaultView.Filter = ""
                Next
                Return objPropostaCustasRetPar
            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class
End Namespace
