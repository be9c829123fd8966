' Handles sales commissions in three ways: it queries the calculation installments of a commission
' model, builds insert SQL for every commission of a translated sale, and rewrites commission
' controls when a sale is renegotiated. During renegotiation, each existing control is matched to
' its receivable and its net amount is spread over the renegotiated installments. A history row is
' then written and the control deleted, while the resulting per-installment controls are collected
' across all controls. After the loop they are copied into grouping DTOs, merged where every
' copied field matches, copied back and inserted. The helpers are chained in that order because
' grouping works on DTOs and inserting works on Info objects.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.Utilitarios
Imports System.Runtime.InteropServices

Namespace Gerenciadores
    Partial Public Class GerComissoes

        ''' <summary>
        ''' Returns one row per calculation installment of the form linked to commission model
        ''' modeloComissao, limited to Tipo_cpc = 1. The SQL runs as plain text through
        ''' ComissaoFormasCalculo.LoadSqlRecordset with no parameter dictionary. A model with no
        ''' calculation form gives an empty recordset, and any exception is rethrown unchanged.
        ''' </summary>
        Public Function ConsultarParcelasCalculoDoTipoValor(modeloComissao As Integer) As UAUADODB.Recordset
            Dim ssql As New StringBuilder
            Try
                Dim cmbFormasCalculoComissao As New ComissaoFormasCalculo()
                Dim rs As UAUADODB.Recordset
                ssql.AppendLine("SELECT ComissaoParcelasCalculo.NumCfc_cpc, ComissaoParcelasCalculo.Num_cpc, ")
                ssql.AppendLine("    ComissaoParcelasCalculo.TipoPar_cpc, ComissaoParcelasCalculo.Tipo_cpc, ")
                ssql.AppendLine("    ComissaoParcelasCalculo.Valor_cpc, ComissaoParcelasCalculo.NumParc_cpc, Parcelas.Descricao_par ")
                ssql.AppendLine("FROM   Comissao")
                ssql.AppendLine("INNER JOIN ComissaoFormasCalculo ")
                ssql.AppendLine("    ON  ComissaoFormasCalculo.Num_cfc = Comissao.NumCfc_com ")
                ssql.AppendLine("INNER JOIN ComissaoParcelasCalculo")
                ssql.AppendLine("    ON  ComissaoParcelasCalculo.NumCfc_cpc = ComissaoFormasCalculo.Num_cfc ")
                ' Being inner joins, they drop any calculation row whose TipoPar_cpc has no
                ' Parcelas entry, so Descricao_par is present on every returned row.
                ssql.AppendLine("INNER JOIN Parcelas")
                ssql.AppendLine("    ON Parcelas.Tipo_par = ComissaoParcelasCalculo.TipoPar_cpc ")
                ssql.AppendLine(String.Format("WHERE Comissao.Num_com = {0} AND Tipo_cpc = {1} ", modeloComissao, 1))
                rs = cmbFormasCalculoComissao.LoadSqlRecordset(ssql.ToString, CType(Nothing, System.Collections.Specialized.ListDictionary), UAUADODB.CommandTypeEnum.adCmdText)
                Return rs
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Translates the wizard DTO into a Venda and appends, in order, the insert text each
        ''' commission control returns. Company and obra come from the translated sale, but the sale
        ''' number comes from the DTO. Nothing is placed between statements, so how they are
        ''' separated depends on what RetornaInsert returns. A sale with no commissions yields an
        ''' empty string.
        ''' </summary>
        Public Function RetornaInsertComissao(dtoVenda As DTOAssistenteVenda) As String
            Dim ssql As New System.Text.StringBuilder
            Try
                Dim tradutoraVenda As New TradutoraDTOsAssistenteVenda()
                Dim VendaInfo As ObjetosDeNegocio.Venda.Venda = tradutoraVenda.TraduzDTOVendaEmVenda(dtoVenda)
                For Each comissao As ObjetosDeNegocio.Venda.ControleDeComissaoDaVenda In VendaInfo.Comissoes
                    ssql.Append(comissao.RetornaInsert(VendaInfo.Empresa, VendaInfo.Obra, dtoVenda.NumeroVenda))
                Next
                Return ssql.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' For each old control: find its receivable, total the renegotiated installments, and
        ''' spread the control's net amount over the receivable's commission controls. It then
        ''' writes a history row and deletes the old control. The spread controls from all
        ''' iterations are merged and inserted only after the loop, so every delete happens before
        ''' any insert.
        ''' </summary>
        Public Sub GerenciaRenegociacaoComissao(vendaRenegociada As ObjetosDeNegocio.Venda.VendaRenegociada,
                                                controlesComissao As List(Of ControleComissaoInfo),
                                                contasAReceber As List(Of ContasReceberInfo))
            Try
                ' This instance is replaced on the first iteration by the matched receivable, so
                ' the changes below land on objects held in the caller's contasAReceber.
                Dim contaComissao As New ContasReceberInfo()
                Dim comControlesConsolidados As List(Of ControleComissaoInfo)
                Dim comissoesAConsolidar As New List(Of ControleComissaoInfo)
                Dim ssql As String
                Dim controleComissaoRn As New ControleComissao()

                For Each ctrlComissao As ControleComissaoInfo In controlesComissao

                    ' The Like pattern is "Ven:" followed by the commission number, which has no
                    ' wildcard characters, so it behaves as equality. For example, commission 12
                    ' matches DocAnt_cre "Ven:12". A match is a precondition: with none,
                    ' contaComissao is Nothing and the assignments below throw
                    ' NullReferenceException.
                    contaComissao = contasAReceber.FirstOrDefault(Function(crinfo) crinfo.CodPes_cre = ctrlComissao.CodPes_ctrc AndAlso
                                                          crinfo.CodVend_cre = ctrlComissao.NumVend_ctrc AndAlso
                                                          crinfo.CodempVenda_cre = ctrlComissao.Empresa_ctrc AndAlso
                                                          crinfo.CodObra_cre = ctrlComissao.Obra_ctrc AndAlso
                                                          crinfo.DocAnt_cre Like "Ven:" & ctrlComissao.NumComissao_ctrc)

                    Using gerComissao As New GerComissao()
                        ' Tipo_ctrc is overwritten with the GerComissao result for the same
                        ' person, company, vendor and obra. Because this same object is passed to
                        ' the history SQL builder below, the history row carries the new value.
                        ctrlComissao.Tipo_ctrc = gerComissao.RetornaMaiorValorControleDeComissaoDoVendedorNaVenda(ctrlComissao.CodPes_ctrc, ctrlComissao.Empresa_ctrc, ctrlComissao.NumVend_ctrc, ctrlComissao.Obra_ctrc)
                    End Using

                    ' Status_ctrc is converted to Integer and used as the Like pattern against
                    ' each installment's receipt type, so status 3 selects installments of receipt
                    ' type 3. If any installment matches, only the matching ones are totalled;
                    ' otherwise the Else branch totals every installment.
                    If vendaRenegociada.Parcelas.Any(Function(vendaParss As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela) vendaParss.ModoFinanciamento.NumeroTipoDeRecebimento Like CInt(ctrlComissao.Status_ctrc)) Then
                        ' The totals are reset before accumulating because the receivable arrives
                        ' from the caller with its own values in these fields.
                        contaComissao.Vlravencontrato_cre = 0.0
                        contaComissao.NumparcContrato_cre = 0
                        'criar controles de comissao na data da ultima parcela de renovação
                        vendaRenegociada.Parcelas.Where(Function(vendaParss As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela) vendaParss.ModoFinanciamento.NumeroTipoDeRecebimento Like CInt(ctrlComissao.Status_ctrc)) _
                        .OrderBy(Function(c) c.DataVencimento).ToList().ForEach(Sub(parcela)
                                                                                    ' Ordering by due date does not change the resulting
                                                                                    ' sum or count; only value and count feed the spread
                                                                                    ' below.
                                                                                    contaComissao.Vlravencontrato_cre += parcela.Valor
                                                                                    contaComissao.NumparcContrato_cre += 1
                                                                                End Sub)
                        ' The net amount is commission plus addition minus discount. For example,
                        ' 300 + 30 - 30 over 3 installments gives 100 per control.
                        AtualizarValorControleComissao(contaComissao.ParcelasComissao, contaComissao.NumparcContrato_cre, ctrlComissao.ValComissao_ctrc + ctrlComissao.ValAcrescimo_ctrc - ctrlComissao.ValDesconto_ctrc)
                    Else
                        contaComissao.Vlravencontrato_cre = 0.0
                        contaComissao.NumparcContrato_cre = 0
                        'criar os controles de comissão para todas parcelas renovados no resource
                        vendaRenegociada.Parcelas _
                        .OrderBy(Function(c) c.DataVencimento).ToList().ForEach(Sub(parcela)
                                                                                    contaComissao.Vlravencontrato_cre += parcela.Valor
                                                                                    contaComissao.NumparcContrato_cre += 1
                                                                                End Sub)
                        ' Same spread as the matching branch, but the count covers every
                        ' renegotiated installment.
                        AtualizarValorControleComissao(contaComissao.ParcelasComissao, contaComissao.NumparcContrato_cre, ctrlComissao.ValComissao_ctrc + ctrlComissao.ValAcrescimo_ctrc - ctrlComissao.ValDesconto_ctrc)
                    End If

                    ' This copies references to the spread controls before the Clear below. Clear
                    ' empties the list but not the collected objects; reversing the two steps
                    ' would collect nothing.
                    comissoesAConsolidar.AddRange(contaComissao.ParcelasComissao)

                    Using gerControleDeComissao As New GerVenda()
                        'se marcar o status igual a zero, ele nao calcula ou seja o controle nao existe
                        ssql = gerControleDeComissao.RetornarSQLInsertControleComissaoHist(ctrlComissao)
                    End Using
                    ' The history insert runs before the Delete so the control's data is recorded
                    ' before the row is removed.
                    controleComissaoRn.ExecuteSql(ssql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                    controleComissaoRn.Delete(ctrlComissao)

                    ' Clearing changes the receivable inside the caller's contasAReceber, not a
                    ' private copy.
                    contaComissao.ParcelasComissao.Clear()


                Next

                ' A fresh ControleComissao is used for the inserts, which start only after every
                ' history write and delete in the loop has finished.
                controleComissaoRn = New ControleComissao()
                comControlesConsolidados = New List(Of ControleComissaoInfo)()
                ' Round trip: Info to DTO for grouping, then back to Info because Insert takes
                ' ControleComissaoInfo.
                comControlesConsolidados.AddRange(ConverterDTOComissaoParaInfo(AgruparControlesComissao(ConverterInfoComissaoParaDTO(comissoesAConsolidar))))

                comControlesConsolidados.ForEach(Sub(comControleConsolidacao) controleComissaoRn.Insert(comControleConsolidacao))

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the fields used for grouping. Nullable columns are copied only when IsColumnNull
        ''' reports a value, so otherwise the DTO field keeps its default. ValAcrescimo_ctrc,
        ''' ValDesconto_ctrc and Tipo_ctrc are not among the copied fields, so they never reach the
        ''' consolidated rows.
        ''' </summary>
        Private Function ConverterInfoComissaoParaDTO(controlesComissaoRenegociados As List(Of ControleComissaoInfo)) As List(Of DTOComissaoAgrupamento)
            Dim comissoesAConsolidar As List(Of DTOComissaoAgrupamento)
            Try

                comissoesAConsolidar = New List(Of DTOComissaoAgrupamento)()

                For Each parcComissao As ControleComissaoInfo In controlesComissaoRenegociados

                    Dim comAConsolidar As New DTOComissaoAgrupamento
                    comAConsolidar.CodCargo_ctrc = parcComissao.CodCargo_ctrc
                    comAConsolidar.CodPes_ctrc = parcComissao.CodPes_ctrc
                    comAConsolidar.ContaBanco_ctrc = parcComissao.ContaBanco_ctrc
                    If Not parcComissao.IsColumnNull("DataPrevPgto_ctrc") Then
                        comAConsolidar.DataPrevPgto_ctrc = parcComissao.DataPrevPgto_ctrc
                    End If
                    If Not parcComissao.IsColumnNull("EmpresaBanco_ctrc") Then
                        comAConsolidar.EmpresaBanco_ctrc = parcComissao.EmpresaBanco_ctrc
                    End If
                    comAConsolidar.Empresa_ctrc = parcComissao.Empresa_ctrc
                    comAConsolidar.GerarProcesso_ctrc = parcComissao.GerarProcesso_ctrc
                    comAConsolidar.NumComissao_ctrc = parcComissao.NumComissao_ctrc
                    If Not parcComissao.IsColumnNull("NumeroBanco_ctrc") Then
                        comAConsolidar.NumeroBanco_ctrc = parcComissao.NumeroBanco_ctrc
                    End If
                    If Not parcComissao.IsColumnNull("NumParcGer_ctc") Then
                        comAConsolidar.NumParcGer_ctc = parcComissao.NumParcGer_ctc
                    End If
                    If Not parcComissao.IsColumnNull("NumParc_ctrc") Then
                        comAConsolidar.NumParc_ctrc = parcComissao.NumParc_ctrc
                    End If
                    comAConsolidar.NumVend_ctrc = parcComissao.NumVend_ctrc
                    comAConsolidar.Obra_ctrc = parcComissao.Obra_ctrc
                    comAConsolidar.Obs_ctrc = parcComissao.Obs_ctrc
                    comAConsolidar.PgtoDireto_ctrc = parcComissao.PgtoDireto_ctrc
                    If Not parcComissao.IsColumnNull("PorcentVenda_ctrc") Then
                        comAConsolidar.PorcentVenda_ctrc = parcComissao.PorcentVenda_ctrc
                    End If
                    comAConsolidar.Status_ctrc = parcComissao.Status_ctrc
                    comAConsolidar.TipoLanc_ctrc = parcComissao.TipoLanc_ctrc
                    comAConsolidar.TipoPar_ctc = parcComissao.TipoPar_ctc
                    comAConsolidar.ValComissao_ctrc = parcComissao.ValComissao_ctrc
                    comissoesAConsolidar.Add(comAConsolidar)
                Next
                Return comissoesAConsolidar

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reverses the copy. Each optional field is assigned only when the DTO holds a value,
        ''' leaving that Info column unassigned otherwise. There is no Try block here, but
        ''' exceptions propagate just as in the other helpers.
        ''' </summary>
        Private Function ConverterDTOComissaoParaInfo(DTOcontrolesAgrupados As List(Of DTOComissaoAgrupamento)) As List(Of ControleComissaoInfo)
            Dim comControlesConsolidados As New List(Of ControleComissaoInfo)
            For Each comDTOAgrup As DTOComissaoAgrupamento In DTOcontrolesAgrupados
                Dim comControleInfo As New ControleComissaoInfo
                comControleInfo.CodCargo_ctrc = comDTOAgrup.CodCargo_ctrc
                comControleInfo.CodPes_ctrc = comDTOAgrup.CodPes_ctrc
                comControleInfo.ContaBanco_ctrc = comDTOAgrup.ContaBanco_ctrc
                If Not IsNothing(comDTOAgrup.DataPrevPgto_ctrc) Then
                    comControleInfo.DataPrevPgto_ctrc = comDTOAgrup.DataPrevPgto_ctrc
                End If
                If Not IsNothing(comDTOAgrup.EmpresaBanco_ctrc) Then
                    comControleInfo.EmpresaBanco_ctrc = comDTOAgrup.EmpresaBanco_ctrc
                End If
                comControleInfo.Empresa_ctrc = comDTOAgrup.Empresa_ctrc
                comControleInfo.GerarProcesso_ctrc = comDTOAgrup.GerarProcesso_ctrc
                comControleInfo.NumComissao_ctrc = comDTOAgrup.NumComissao_ctrc
                If Not IsNothing(comDTOAgrup.NumeroBanco_ctrc) Then
                    comControleInfo.NumeroBanco_ctrc = comDTOAgrup.NumeroBanco_ctrc
                End If
                If Not IsNothing(comDTOAgrup.NumParcGer_ctc) Then
                    comControleInfo.NumParcGer_ctc = comDTOAgrup.NumParcGer_ctc
                End If
                If Not IsNothing(comDTOAgrup.NumParc_ctrc) Then
                    comControleInfo.NumParc_ctrc = comDTOAgrup.NumParc_ctrc
                End If
                comControleInfo.NumVend_ctrc = comDTOAgrup.NumVend_ctrc
                comControleInfo.Obra_ctrc = comDTOAgrup.Obra_ctrc
                comControleInfo.Obs_ctrc = comDTOAgrup.Obs_ctrc
                comControleInfo.PgtoDireto_ctrc = comDTOAgrup.PgtoDireto_ctrc
                If Not IsNothing(comDTOAgrup.PorcentVenda_ctrc) Then
                    comControleInfo.PorcentVenda_ctrc = comDTOAgrup.PorcentVenda_ctrc
                End If
                comControleInfo.Status_ctrc = comDTOAgrup.Status_ctrc
                comControleInfo.TipoLanc_ctrc = comDTOAgrup.TipoLanc_ctrc
                comControleInfo.TipoPar_ctc = comDTOAgrup.TipoPar_ctc
                comControleInfo.ValComissao_ctrc = comDTOAgrup.ValComissao_ctrc
                comControlesConsolidados.Add(comControleInfo)
            Next
            Return comControlesConsolidados
        End Function

        ''' <summary>
        ''' The grouping key is an anonymous type of 20 Key fields, compared by value, including
        ''' ValComissao_ctrc and NumParc_ctrc. Only rows equal in every copied field therefore
        ''' merge, and installments that differ in number stay separate.
        ''' </summary>
        Private Function AgruparControlesComissao(controlesComissao As List(Of DTOComissaoAgrupamento)) As List(Of DTOComissaoAgrupamento)
            Try
                Return controlesComissao.GroupBy(
                    Function(c) New With {
                                        Key c.Empresa_ctrc, Key c.CodPes_ctrc, Key c.Obra_ctrc,
                                        Key c.NumVend_ctrc, Key c.NumComissao_ctrc, Key c.CodCargo_ctrc,
                                        Key c.ValComissao_ctrc, Key c.PorcentVenda_ctrc, Key c.Status_ctrc,
                                        Key c.GerarProcesso_ctrc, Key c.Obs_ctrc, Key c.PgtoDireto_ctrc,
                                        Key c.TipoLanc_ctrc, Key c.EmpresaBanco_ctrc, Key c.NumeroBanco_ctrc,
                                        Key c.ContaBanco_ctrc, Key c.DataPrevPgto_ctrc, Key c.NumParc_ctrc,
                                        Key c.NumParcGer_ctc, Key c.TipoPar_ctc
                                            }
                    ).Select(
                        Function(item)
                            ' Because ValComissao_ctrc is part of the key, the summed value equals
                            ' one row's value times the group size. For example, three identical
                            ' rows of 33.33 become one row of 99.99 after Math.Round to 2 places.
                            ' PorcentVenda_ctrc is reset to 0.0 in the output even though it is
                            ' part of the key.
                            Return New DTOComissaoAgrupamento() With
                                {
                                    .Empresa_ctrc = item.Key.Empresa_ctrc,
                                    .CodPes_ctrc = item.Key.CodPes_ctrc,
                                    .Obra_ctrc = item.Key.Obra_ctrc,
                                    .NumVend_ctrc = item.Key.NumVend_ctrc,
                                    .NumComissao_ctrc = item.Key.NumComissao_ctrc,
                                    .CodCargo_ctrc = item.Key.CodCargo_ctrc,
                                    .ValComissao_ctrc = Math.Round(item.Sum(Function(s) s.ValComissao_ctrc), 2),
                                    .PorcentVenda_ctrc = 0.0,
                                    .Status_ctrc = item.Key.Status_ctrc,
                                    .GerarProcesso_ctrc = item.Key.GerarProcesso_ctrc,
                                    .Obs_ctrc = item.Key.Obs_ctrc,
                                    .PgtoDireto_ctrc = item.Key.PgtoDireto_ctrc,
                                    .TipoLanc_ctrc = item.Key.TipoLanc_ctrc,
                                    .EmpresaBanco_ctrc = item.Key.EmpresaBanco_ctrc,
                                    .NumeroBanco_ctrc = item.Key.NumeroBanco_ctrc,
                                    .ContaBanco_ctrc = item.Key.ContaBanco_ctrc,
                                    .DataPrevPgto_ctrc = item.Key.DataPrevPgto_ctrc,
                                    .NumParc_ctrc = item.Key.NumParc_ctrc,
                                    .NumParcGer_ctc = item.Key.NumParcGer_ctc,
                                    .TipoPar_ctc = item.Key.TipoPar_ctc
                                }
                        End Function
                    ).ToList()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sets every control in the list to an equal share of the net amount, then pushes any
        ''' difference between their total and the net onto the control at position
        ''' quantidadeParcelas - 1. The list is ByRef, but it is changed only through its items.
        ''' </summary>
        Private Sub AtualizarValorControleComissao(ByRef controlesComissao As List(Of ControleComissaoInfo), quantidadeParcelas As Integer, valorLiquidoComissao As Double)
            Try
                ' The share is not rounded. A quantidadeParcelas of zero raises no exception here,
                ' because Double division yields Infinity or NaN.
                Dim valorLiquidoParcelaComissao As Double = valorLiquidoComissao / quantidadeParcelas
                'alterar o valor dos controles de aceordo com a renovação
                If (valorLiquidoParcelaComissao < 0.01) Then
                    ' A share below one cent, including a negative net amount, becomes 0.01. The
                    ' total can then exceed the net: 0.02 over 3 installments gives 0.01 each,
                    ' 0.03 in all.
                    valorLiquidoParcelaComissao = 0.01
                End If
                ' Every item in the list gets the share, not just the first quantidadeParcelas
                ' items.
                controlesComissao.ForEach(Sub(ctrlComissao) ctrlComissao.ValComissao_ctrc = valorLiquidoParcelaComissao)
                Dim valAtualizados As Double = controlesComissao.Sum(Function(c) c.ValComissao_ctrc)
                ' The correction applies only when the target item is above 0.01. In the 0.02 over
                ' 3 case it is exactly 0.01, so the 0.03 total stands. The list must hold at least
                ' quantidadeParcelas items, or Item throws ArgumentOutOfRangeException.
                If (valAtualizados <> valorLiquidoComissao) AndAlso
                   (controlesComissao.Item(quantidadeParcelas - 1).ValComissao_ctrc > 0.01) Then

                    ' Subtracts the excess of the total over the net from the target item and
                    ' passes the result through MetodosGerais.ArredN with 2.
                    controlesComissao.Item(quantidadeParcelas - 1).ValComissao_ctrc = MetodosGerais.ArredN(
                        controlesComissao.Item(quantidadeParcelas - 1).ValComissao_ctrc - (valAtualizados - valorLiquidoComissao), 2)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class
End Namespace
