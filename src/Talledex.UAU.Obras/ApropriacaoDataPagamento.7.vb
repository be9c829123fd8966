' Builds month-by-month installment totals for a payment process before and after a change, and
' hands both lists to ValidarAlteracaoParcelas. If the process has stock-controlled outputs, it
' only switches off the payment-date appropriation flag instead. A second path realigns request
' item prices (ItemProcSI) with the process item totals. A private query finds inputs whose
' quantity-times-price sum differs from Total_Item. The public method then moves prices one cent
' per row, saving each change, until each gap is closed.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports System.Runtime.InteropServices
Imports UAUADODB
Partial Public Class ApropriacaoDataPagamento

    ''' <summary>
    ''' Returns success without any validation when stock-controlled outputs exist; otherwise the
    ''' result comes from ValidarAlteracaoParcelas. Both input lists are only read and sorted into
    ''' new lists.
    ''' </summary>
    Public Function MontarDadosParcelasApropriacaoCusto(ByVal procParcMnt As ProcessoPagamento, ByVal procNovasParcelas As ProcessoPagamento) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        objResultado.Sucesso = True
        Dim gerPgto As New GerProcessoPagamento
        Dim listaParcelasOriginais As New List(Of ParcelaOrigem)
        Dim listaParcelasDestino As New List(Of ParcelaDestino)
        Dim listaParcelas As New List(Of Parc_ProcInfo)
        Dim repDadosProcParam As New DadosProcParam
        Dim saida As New Saida
        Try
            ' Any Saida row with ControlaEst_sai = 1 for this company, obra and process counts.
            ' Quotes in the obra are doubled so the value stays a string literal.
            saida.loadDefaultView($"SELECT *
                                        FROM Saida
                                        WHERE Empresa_sai = {procParcMnt.Dados_proc.Empresa_proc}
                                        AND Obra_sai = '{Replace(procParcMnt.Dados_proc.Obra_Proc, "'", "''")}'
                                        AND NumProc_sai = {procParcMnt.Dados_proc.Num_Proc}
                                        AND ControlaEst_sai = 1 ")

            ' The process parameter row is saved with ApropDataPgto_procpar turned off, and the
            ' still-successful result is returned, so no month lists are built or validated.
            If saida.RowCount > 0 Then
                Dim dadosProcParamInfo As New DadosProcParamInfo
                repDadosProcParam.LoadByPrimaryKey(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Num_Proc, procParcMnt.Dados_proc.Obra_Proc)
                dadosProcParamInfo = repDadosProcParam.GetInfoData()
                dadosProcParamInfo.ApropDataPgto_procpar = False
                repDadosProcParam.Alter(dadosProcParamInfo)
                Return objResultado
            End If

            ' Process-wide discount of kind 2; below it is taken only from the earliest month of
            ' the new installments.
            Dim desconto As Double = CDec(gerPgto.ConsultarDescontoPorProcesso(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, 2, "", ""))
            ' Sorting by payment date keeps installments of the same month next to each other,
            ' which the Last() check relies on to merge them into one entry per month.
            listaParcelas = (From o As Parc_ProcInfo In procParcMnt.ListaParcProc Order By o.DtPagParc_Proc).ToList()
            For Each parc As Parc_ProcInfo In listaParcelas

                If (listaParcelasOriginais.Count = 0) Then
                    ' valor is net (value plus additions minus discount) and valorBruto is value
                    ' minus the kind-2 discount of that installment. For example, two installments
                    ' in one month netting 95 and 50 become one entry with valor 145.
                    listaParcelasOriginais.Add(New ParcelaOrigem() With {.mes = parc.DtPagParc_Proc.ToString("MM/yyyy"), .valor = parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc,
                    .valorBruto = CDec(parc.ValorParc_Proc) - CDec(gerPgto.ConsultarDescontoPorParcela(parc.Empresa_proc, parc.Obra_Proc, parc.Num_Proc, parc.NumParc_Proc, 2))})
                ElseIf parc.DtPagParc_Proc.ToString("MM/yyyy") = listaParcelasOriginais.Last().mes Then
                    listaParcelasOriginais.Last().valor = CDec(listaParcelasOriginais.Last().valor) + CDec(parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc)
                    listaParcelasOriginais.Last().valorBruto = CDec(listaParcelasOriginais.Last().valorBruto) + (CDec(parc.ValorParc_Proc) - CDec(gerPgto.ConsultarDescontoPorParcela(parc.Empresa_proc, parc.Obra_Proc, parc.Num_Proc, parc.NumParc_Proc, 2)))
                Else
                    listaParcelasOriginais.Add(New ParcelaOrigem() With {.mes = parc.DtPagParc_Proc.ToString("MM/yyyy"), .valor = parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc,
                    .valorBruto = CDec(parc.ValorParc_Proc) - CDec(gerPgto.ConsultarDescontoPorParcela(parc.Empresa_proc, parc.Obra_Proc, parc.Num_Proc, parc.NumParc_Proc, 2))})
                End If
            Next


            ' New installments are grouped the same way, but their gross amount ignores
            ' per-installment discounts.
            listaParcelas = (From o As Parc_ProcInfo In procNovasParcelas.ListaParcProc Order By o.DtPagParc_Proc).ToList()
            For Each parc As Parc_ProcInfo In listaParcelas

                If (listaParcelasDestino.Count = 0) Then
                    ' Only this first month subtracts the process-wide discount, from both
                    ' valorBruto and valorDesconto. Later additions to the same month, and later
                    ' months, use the raw values.
                    listaParcelasDestino.Add(New ParcelaDestino() With {.mes = parc.DtPagParc_Proc.ToString("MM/yyyy"), .valor = parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc, .valorParcOriginalDesc = 0D,
                    .valorBruto = parc.ValorParc_Proc - desconto, .valorDesconto = CDec(parc.DescParc_Proc - desconto)})
                ElseIf parc.DtPagParc_Proc.ToString("MM/yyyy") = listaParcelasDestino.Last().mes Then
                    listaParcelasDestino.Last().valor = CDec(listaParcelasDestino.Last().valor) + CDec(parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc)
                    listaParcelasDestino.Last().valorBruto = CDec(listaParcelasDestino.Last().valorBruto) + CDec(parc.ValorParc_Proc)
                    listaParcelasDestino.Last().valorDesconto = CDec(listaParcelasDestino.Last().valorDesconto) + CDec(parc.DescParc_Proc)
                Else
                    listaParcelasDestino.Add(New ParcelaDestino() With {.mes = parc.DtPagParc_Proc.ToString("MM/yyyy"), .valor = parc.ValorParc_Proc + parc.AcrescParc_Proc - parc.DescParc_Proc, .valorParcOriginalDesc = 0D,
                    .valorBruto = parc.ValorParc_Proc, .valorDesconto = parc.DescParc_Proc})
                End If
            Next

            ' Copies each original month's net total onto the new month with the same key. New
            ' months with no original counterpart keep valorParcOriginalDesc at 0.
            For Each parcOrig As ParcelaOrigem In listaParcelasOriginais
                For Each parcDest As ParcelaDestino In listaParcelasDestino
                    If (parcOrig.mes = parcDest.mes) Then
                        parcDest.valorParcOriginalDesc = parcOrig.valor
                        Exit For
                    End If
                Next
            Next

            ' A document type of 3 marks the process as linked; this class-level flag is set
            ' before validation runs.
            ProcessoVinculado = (procParcMnt.Dados_proc.TipoDoc_Proc = 3)

            objResultado = ValidarAlteracaoParcelas(listaParcelasOriginais, listaParcelasDestino, procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc)
            Return objResultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True whenever it finishes; failures propagate as exceptions.
    ''' </summary>
    Public Function AjustarDiferencaEntreItensProcessoEItemProcSI(codEmpresa As Short, codObra As String, numProcesso As Integer) As Boolean

        Dim gerSIAprovada As New GerSiAprovada
        Dim rst As Recordset
        Dim itemProcSI As ItemProcSI = Nothing
        Dim listaAjustes As New List(Of AjusteSI)

        Try
            rst = VerificarDiferencaEntreItensProcessoEItemProcSI(codEmpresa, codObra, numProcesso)

            ' No differing inputs means there is nothing to adjust.
            If rst.EOF Then Return True
            ' Loaded before the loop and reloaded after each input, so the next filter applies to
            ' a fresh set of rows.
            itemProcSI = gerSIAprovada.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, "")

            While Not rst.EOF()
                ' Restricts the view to the rows of the current input.
                itemProcSI.DefaultView.Filter = "InsumoProc_itsi = '" & rst.Fields("InsumoProc_itsi").Value & "'"
                Dim itemProcSIInfo As ItemProcSIInfo
                ' A positive difference means the request total is higher, so prices go down. For
                ' example, 100.03 - 100.00 gives three one-cent steps down on rows of quantity 1.
                Dim diferecenTotal As Decimal = CDec(rst.Fields("TotalSI").Value) - CDec(rst.Fields("Total_Item").Value)
                ' adicionar is True when the request total is lower than or equal to the item
                ' total, so prices rise.
                Dim adicionar As Boolean = If(diferecenTotal > 0, False, True)
                diferecenTotal = Math.Abs(diferecenTotal)

                While diferecenTotal > 0

                    ' Each pass walks the filtered rows, moving every row's price by one cent
                    ' until the gap is used up.
                    While (Not itemProcSI.DefaultView.EOF)

                        itemProcSIInfo = itemProcSI.GetInfoData()

                        If adicionar = False Then
                            ' Changes both the entity's current row and the info object; only the
                            ' info object goes to AtualizarItemProcSI, which saves it together
                            ' with the row's G1G2_ins value.
                            itemProcSI.Preco_itsi = CDec(itemProcSIInfo.Preco_itsi) - 0.01
                            itemProcSIInfo.Preco_itsi = CDec(itemProcSIInfo.Preco_itsi) - 0.01
                        Else
                            itemProcSI.Preco_itsi = CDec(itemProcSIInfo.Preco_itsi) + 0.01
                            itemProcSIInfo.Preco_itsi = CDec(itemProcSIInfo.Preco_itsi) + 0.01
                        End If

                        gerSIAprovada.AtualizarItemProcSI(itemProcSIInfo, itemProcSI.DefaultView.Fields("G1G2_ins").Value)
                        itemProcSIInfo = Nothing

                        Dim qtdeItem As Object = itemProcSI.DefaultView.Fields("Qtde_itsi").Value
                        ' The gap shrinks by what the cent changes in that row's total: 0.01 times
                        ' its quantity, or 0.01 when the quantity is null or not positive. A row
                        ' of quantity 3 takes 0.03 off, so a 0.02 gap ends at -0.01 and the loop
                        ' stops.
                        diferecenTotal -= If(IsDBNull(qtdeItem) OrElse CDec(qtdeItem) <= 0, 0.01D, 0.01D * CDec(qtdeItem))
                        If diferecenTotal <= 0 Then Exit While
                        itemProcSI.DefaultView.MoveNext()
                    End While

                    ' When a pass ends with gap left, the rows of this input are reloaded and the
                    ' outer loop starts another pass from the first row.
                    If itemProcSI.DefaultView.RecordCount > 0 Then
                        itemProcSI = gerSIAprovada.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, rst.Fields("InsumoProc_itsi").Value)
                    End If

                End While


                If itemProcSI.DefaultView.RecordCount > 0 Then
                    itemProcSI = gerSIAprovada.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, "")
                End If

                rst.MoveNext()
            End While

            itemProcSI = Nothing

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per input whose summed quantity times price in ItemProcSI differs from
    ''' Total_Item in Itens_Proc, with both totals, for the given company, obra and process.
    ''' </summary>
    Private Function VerificarDiferencaEntreItensProcessoEItemProcSI(codEmpresa As Short, codObra As String, numProcesso As Integer) As Recordset
        Dim sqlClient As New SqlClientEntity
        Dim strSql As String = String.Empty

        Try
            ' When every quantity-times-price product is null, COALESCE makes the total 0 so it
            ' still compares against Total_Item. NOLOCK reads without waiting on locks, and quotes
            ' in the obra are doubled to keep it a literal.
            strSql = String.Format(" SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, COALESCE(SUM(Qtde_itsi * Preco_itsi),0) AS TotalSI, Total_Item
                        FROM ItemProcSI WITH(NOLOCK)
                       INNER JOIN Itens_Proc WITH(NOLOCK)
                          ON Empresa_itsi    = Empresa_item
                         AND Obra_itsi       = ObraProc_Item
                         AND NumProc_itsi    = NumProc_Item
                         AND InsumoProc_itsi = CodInsProc_Item
                       WHERE Empresa_itsi    = {0}
                         AND Obra_itsi       = '{1}'
                         AND NumProc_itsi    = {2}
                       GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Total_Item
                      HAVING COALESCE(SUM(Qtde_itsi * Preco_itsi),0) <> Total_item", codEmpresa, Replace(codObra, "'", "''"), numProcesso)

            Return sqlClient.LoadSqlRecordset(strSql, Nothing)
        Catch ex As Exception
            Throw

        End Try
    End Function

End Class
