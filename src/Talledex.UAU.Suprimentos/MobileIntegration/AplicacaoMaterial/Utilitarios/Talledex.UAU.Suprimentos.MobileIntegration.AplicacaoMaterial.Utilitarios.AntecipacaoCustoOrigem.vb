' Checks whether applying stock material to a process in a planning month fits that month's
' approved SI cost. When it does not, it moves cost into the destination month from SI rows of
' later and then earlier months, or from strMesOrigem on the ContasAPagar screen. The single
' function reads process and stock-exit totals through SQL built in place, then runs up to three
' passes over ItemProcSI: same month, later months, earlier months. For each move it calls
' UAUObras and UAUAlmox routines that lower the origin SI, raise or create the destination SI and
' adjust the CompIns planning rows. The field _MesDestinoSiCriada is state kept across calls on
' one instance: months recorded there are left out of later SI searches. Outcomes are reported
' through a ResultadoExecucao whose Sucesso flag and messages tell the caller whether the
' application may go ahead.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports UAUADODB

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

    ''' <summary>
    ''' ComClass exposes the public members below as a COM interface. One instance carries the list
    ''' of destination months from one call of VerificaNecessidadeAnteciparCusto to the next.
    ''' </summary>
    <ComClass()>
    Public Class AntecipacaoCustoOrigem
        ''' <summary>
        ''' Destination months in which this instance created an SI, held as the SQL literal
        ''' produced by FormatarDataBD. The pass query joins them with commas into a PlMes_itsi NOT
        ''' IN (...) filter, so each entry must already be a valid SQL date literal. An empty list
        ''' disables the filter.
        ''' </summary>
        Dim _MesDestinoSiCriada As New List(Of String)
        ''' <summary>
        ''' Appends one month; a duplicate is kept and simply appears twice inside the NOT IN list.
        ''' </summary>
        Public Sub AddMesDestinoSICriada(mes As String)
            _MesDestinoSiCriada.Add(mes)
        End Sub
        ''' <summary>
        ''' Stores the caller's own List object instead of copying it, so later additions through
        ''' AddMesDestinoSICriada also appear in the caller's list, and the reverse. The argument
        ''' must not be Nothing, because the function reads Count on this field.
        ''' </summary>
        Public Sub AddMesesDestinoSICriada(meses As List(Of String))
            _MesDestinoSiCriada = meses
        End Sub
        ''' <summary>
        ''' Returns the live list, not a copy, so changes made by the caller change which months
        ''' this instance excludes.
        ''' </summary>
        Public Function GetMesesSICriada() As List(Of String)
            Return _MesDestinoSiCriada
        End Function

        ''' <summary>
        ''' Identifies the calling screen. The function compares its parameter of this type both by
        ''' name and with the literal 0, which is DemaisTelas. ContasAPagar pins the SI search to
        ''' strMesOrigem and moves the whole applied amount. Any non-zero value records created
        ''' destination months and skips both the quantity-to-value conversion and the payment-date
        ''' check.
        ''' </summary>
        Public Enum TelaManutDataProrrogParcela
            DemaisTelas = 0
            ContasAPagar = 1
            ManutContasAPagar = 2
        End Enum

        ''' <summary>
        ''' Returns Sucesso = True when the application fits the SI balance of strMesDestino, or
        ''' once cost has been moved into it; otherwise returns Sucesso = False with a Portuguese
        ''' message. qtdeAAplic arrives as a quantity. For type 2 items (labelled Verba in the
        ''' messages) on DemaisTelas it becomes a money value first, so every balance is a quantity
        ''' for type 1 and a value for type 2. With blnApontSI, every query is narrowed to the SI
        ''' key given by strItem, produto, contrato, strCompPl and strInsumoPL.
        ''' </summary>
        Public Function VerificaNecessidadeAnteciparCusto(empresa As Short,
                                                          strObra As String,
                                                          strInsumoProc As String,
                                                          strDescrInsumo As String,
                                                          numProc As Integer,
                                                          strMesDestino As String,
                                                          qtdeAAplic As Double,
                                                          usuario As String,
                                                          Optional ByVal bytTela As Byte = 0,
                                                          Optional blnApontSI As Boolean = False,
                                                          Optional strItem As String = "",
                                                          Optional produto As Integer = 0,
                                                          Optional contrato As Integer = 0,
                                                          Optional strCompPl As String = "",
                                                          Optional strInsumoPL As String = "",
                                                          Optional ByVal TelaManutDataProrrogParcela As TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.DemaisTelas,
                                                          Optional strMesOrigem As String = "") As ResultadoExecucao
            Try
                Dim rsCalc As Recordset
                Dim rsCalculo As Recordset
                Dim dAcumCusto As Decimal
                Dim dAcumDesembolso As Decimal
                Dim bytG1G2 As Byte
                Dim qtdeDiferenca2 As Decimal
                Dim valUnitPl As Decimal
                Dim qtdeConverti As Decimal
                Dim bitAntecip As Boolean
                Dim qtdeNecessaria As Decimal
                Dim SiSaidaSoma As Decimal
                Dim valDiferencaItem As Decimal
                Dim blnValDifCusto As Boolean
                Dim blnAtualizouItemProcSI As Boolean
                Dim dPrecoSi As Double
                Dim dDiferencaValor As Double
                Dim qtdeJaAplicada As Decimal
                Dim strMesAnt As String
                Dim rsSaida As Recordset
                Dim rsDadosProc As Recordset
                Dim rsMes As Recordset
                Dim dQtdeSaida As Decimal
                Dim qtdeFormatada As Decimal
                Dim dResultadoCusto As Decimal
                ' Two fixed decimals with group separators. The code rounds by formatting a number
                ' with this mask and converting the text back, e.g. 37.5 becomes the text 37.50
                ' before it is turned into a number again.
                Dim FormatoCasas As String = "###,###,###,###,##0.00"
                Dim qtdeAntecipada As Decimal
                Dim strAux As String
                Dim perGeralCusto As Decimal
                Dim qtdeAAplicempresa As Decimal
                Dim blnVerifAplic As Boolean
                Dim valDiferencaAjuste As Decimal
                Dim qtdeGeralAAplicCusto As Decimal
                Dim qtdeDifSaida As Decimal
                Dim qtdeSIDistribuir As Decimal
                Dim blnEnt As Boolean
                Dim strMensagem As String = ""
                Dim rsExiste As New Recordset
                Dim rsProcesso As New Recordset
                Dim rsSisaida As New Recordset
                Dim qtdePlanejada As Decimal
                Dim precoPL As Decimal
                Dim blnIns As Boolean
                Dim valUnitServicoPL As Decimal
                Dim sqlComplementarEstoque As String
                Dim sqlJoinEst As String
                Dim valorSICalculado As Decimal
                Dim qtdeSIVerificar As Decimal
                Dim blnPossuiFaltamSomar As Boolean
                ' Collects one MesDestinoDTO per origin SI row that gave cost. It is never cleared
                ' between passes, so pass 3 still holds the DTOs from pass 2, and the final
                ' spreading of differences walks all of them.
                Dim lstMesDestino As New List(Of DTOs.MesDestinoDTO)
                Dim contAntecipMes As Integer
                Dim bytG1G2Mes As Integer
                Dim unidProcItem As String
                Dim unidIns As String
                Dim valorSIPorc As Decimal
                Dim totalQtdeValorSIMes As Decimal
                Dim strPlMes As String
                Dim insumoPl As String
                Dim compPl As String
                Dim itemPl As String
                Dim contratoPl As Integer
                Dim prodPl As Integer
                Dim qtdeValorSIMes As Decimal
                ' Starts as a success. Several UAUAlmox and UAUObras calls below replace this
                ' object with their own result, so later messages are added to whichever object
                ' was assigned last.
                Dim resultado As New ResultadoExecucao With {.Sucesso = True}
                Dim objGerSiAprov As New Obras.GerSiAprov
                Dim objGerSaida As New Comp.GerSaida
                Dim objSiSaida As New SiSaida
                Dim objSiSaidaInfo As New SiSaidaInfo
                Dim blnAjustouSiSaida As Boolean
                Dim valRestanteSiSaida As Decimal
                Dim objGerProcessoPagamento As New GerProcessoPagamento
                Dim objGerAplicacaoEstoque As New GerAplicacaoEstoque
                Dim bitAchGraudif As Boolean
                Dim repFEstoque As New FEstoque

                qtdeGeralAAplicCusto = Dec(0)
                qtdeDifSaida = Dec(0)
                ' Stays True until a move brings the remaining need to exactly zero; once False,
                ' pass 3 is skipped.
                blnPossuiFaltamSomar = True
                sqlComplementarEstoque = ""
                sqlJoinEst = ""

                ' First read of the process item: its quantity, unit value, type (G1G2_ins),
                ' subtotal, total, price difference and summed SI price. With blnApontSI, the unit
                ' value of a type 2 item is SubTotal_Item / QtdeProc_Item instead of
                ' ValUnitProc_Item, e.g. a subtotal of 1000 over 40 units gives 25. Quotes in the
                ' string parameters are doubled before the values are placed between quotes.
                strAux = "SELECT QtdeProc_Item," & IIf(blnApontSI, "(CASE WHEN G1G2_ins = 2 THEN (SubTotal_Item / QtdeProc_Item) else ValUnitProc_Item end) ", "ValUnitProc_Item ") &
                      "  as ValUnitProc_Item, G1G2_ins, SubTotal_Item, Total_Item, ValDiferenca_Item ,SUM(ItemProcSI.Preco_itsi) AS PrecoSi" &
                      " FROM ItemProcSI " &
                            Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos, EnumJoinType.INNER, "", "", "") & vbCrLf &
                      " INNER JOIN Itens_Proc ON Empresa_item = Empresa_itsi " &
                        "AND ObraProc_item = Obra_itsi " &
                        "AND NumProc_item = NumProc_itsi " &
                        "AND CodInsProc_item = InsumoProc_itsi " &
                      " WHERE Empresa_itsi = " & empresa &
                        "     AND Obra_itsi = '" & strObra.Replace("'", "''") & "'" &
                        "     AND NumProc_itsi = " & numProc &
                        "     AND InsumoProc_itsi = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf
                ' Narrows the SI sum to the single SI key the caller points at, so PrecoSi is that
                ' SI's price alone.
                If blnApontSI Then
                    strAux = strAux & " AND Item_itsi = '" & strItem.Replace("'", "''") & "'  AND Prod_itsi = " & produto & "  AND Contrato_itsi = " & contrato & "  AND Comp_itsi = '" & strCompPl.Replace("'", "''") & "'  AND InsumoPL_itsi = '" & strInsumoPL.Replace("'", "''") & "'"
                End If

                ' Grouping by the item columns gives one row per process item; only the first row
                ' is read below.
                strAux = strAux & " GROUP BY QtdeProc_Item, ValUnitProc_Item, G1G2_ins, ValDiferenca_Item , SubTotal_Item ,Total_Item"
                rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' Keeps the quantity as given, before the type 2 conversion below, because it is
                ' later compared with QtdeProc_Item, which is a quantity.
                qtdeAAplicempresa = Dec(qtdeAAplic)

                ' If no SI row matches, bytG1G2 and qtdeNecessaria stay 0, so neither the type 1
                ' nor the type 2 branches further down run.
                If Not rsCalculo.EOF Then
                    bytG1G2 = rsCalculo.Fields("G1G2_ins").Value
                    qtdeNecessaria = Dec(rsCalculo.Fields("QtdeProc_Item").Value)
                    valDiferencaItem = Dec(rsCalculo.Fields("ValDiferenca_Item").Value)
                    dPrecoSi = Dbl(rsCalculo.Fields("PrecoSi").Value)
                    Dim valTotalSISel As Decimal = Dec(rsCalculo.Fields("Total_Item").Value)
                    ' Type 2 SIs are tracked in money, so the applied quantity and the item's
                    ' price difference are turned into value here.
                    If bytG1G2 = 2 Then
                        valUnitPl = Dec(rsCalculo.Fields("ValUnitProc_Item").Value)
                        If TelaManutDataProrrogParcela = 0 Then
                            ' Only on DemaisTelas: quantity times unit value, rounded to two
                            ' decimals through FormatoCasas, e.g. 4 units at 12.50 give 50.00. On
                            ' other screens qtdeAAplic is used as given.
                            qtdeAAplic = Dec(Format(Dec(Dbl(Format(qtdeAAplic * Dec(rsCalculo.Fields("ValUnitProc_Item").Value), FormatoCasas))), FormatoCasas))
                        End If

                        ' Spreads the item's price difference in proportion to the part of the
                        ' subtotal being applied, ValDiferenca * qtdeAAplic / SubTotal. With a
                        ' difference of 10, a subtotal of 1000 and 250 applied, 2.50 is added and
                        ' qtdeAAplic becomes 252.50.
                        If Dbl(rsCalculo.Fields("ValDiferenca_Item").Value) <> 0 Then
                            dDiferencaValor = Dbl(rsCalculo.Fields("ValDiferenca_Item").Value) * Dec((qtdeAAplic * 100 / Dbl(rsCalculo.Fields("SubTotal_Item").Value)) / 100)
                            qtdeAAplic = Dbl(Format(qtdeAAplic + dDiferencaValor, FormatoCasas))
                        End If

                    End If

                End If

                ' When the caller points at one SI of a value item, this block keeps the
                ' application from going past that SI's price.
                If (bytG1G2 = 2) And blnApontSI Then
                    ' Sums, per PL month, the total already taken out through SiSaida for the SI
                    ' key plus its summed price difference, then adds the months together.
                    ' Negative differences are rounded to two decimals; positive ones are
                    ' truncated through ROUND with a third argument of 1.
                    strAux = "SELECT COALESCE(SUM(TotalAplic),0) AS TotalAplic   FROM (SELECT SUM(COALESCE(Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END AS TotalAplic " &
                                "         FROM SiSaida " &
                                "    INNER JOIN SAIDA " &
                                "            ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai " &
                                "           AND SAIDA.Obra_sai = SISAIDA.Obra_sisai " &
                                "           AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai" &
                                "          WHERE Empresa_sisai = " & empresa &
                                "           AND  Obra_sisai   = '" & strObra.Replace("'", "''") & "'" &
                                "           AND SiSaida.InsumoProc_sisai  = '" & strInsumoProc.Replace("'", "''") & "'" &
                                "           AND SiSaida.Item_sisai = '" & strItem.Replace("'", "''") & "'" &
                                "           AND sisaida.Prod_sisai = " & produto & vbCrLf &
                                "           AND sisaida.Contrato_sisai = " & contrato &
                                "           AND sisaida.Comp_sisai = '" & strCompPl.Replace("'", "''") & "'" &
                                "           AND sisaida.InsumoPL_sisai = '" & strInsumoPL.Replace("'", "''") & "'" &
                                "           AND sisaida.NumProc_sisai = " & numProc &
                                "      GROUP BY PLMes_sisai ) AS TABELA"
                    rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                    If Not rsCalculo.EOF Then
                        ' If the amount already applied plus this application exceeds PrecoSi, or
                        ' leaves exactly 0.01 unapplied, qtdeAAplic is reset to PrecoSi minus the
                        ' applied total. With PrecoSi 100 and 60 applied, 40.01 becomes 40.00, and
                        ' 39.99 also becomes 40.00, so no cent is left on the SI.
                        If (Dbl(rsCalculo.Fields("TotalAplic").Value) + qtdeAAplic) > dPrecoSi Or Math.Round(dPrecoSi - (Dbl(rsCalculo.Fields("TotalAplic").Value) + qtdeAAplic), 2) = 0.01 Then
                            qtdeAAplic = Dec(Format((qtdeAAplic + (dPrecoSi - (Dbl(rsCalculo.Fields("TotalAplic").Value) + qtdeAAplic))), FormatoCasas))
                        End If
                    End If
                End If

                ' Total quantity already taken out of stock for this process and input
                ' (ControlaEst_sai = 1). With blnApontSI it is counted from SiSaida, covering only
                ' the SI key; otherwise it comes from Saida.
                strAux = " SELECT SUM(COALESCE(" & IIf(blnApontSI, "QtdeSaida_sisai", "Qtde_sai") & ", 0)) as TotSaida " & vbCrLf &
                         " FROM Saida " & vbCrLf &
                         " INNER JOIN ItensRequisicoes ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf &
                         "    AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf &
                         "    AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf &
                         "    AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf

                ' The SiSaida join text is built when blnApontSI is set or the item has a price
                ' difference. Here it is appended only for blnApontSI, but it stays in
                ' sqlComplementarEstoque for the per-month query that runs when the application
                ' completes the item.
                If blnApontSI Or valDiferencaItem <> 0 Then
                    sqlComplementarEstoque = " LEFT JOIN SISAIDA " & vbCrLf &
                                             " ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai " & vbCrLf &
                                             " AND SAIDA.Obra_sai = SISAIDA.Obra_sisai " & vbCrLf &
                                             " AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai " & vbCrLf
                End If

                If blnApontSI Then
                    strAux = strAux & sqlComplementarEstoque
                End If

                strAux = strAux & " WHERE Empresa_sai = " & empresa & vbCrLf &
                            "    AND Obra_sai = '" & strObra.Replace("'", "''") & "'" & vbCrLf &
                            "    AND NumProc_sai =  " & numProc & vbCrLf &
                            "    AND Ins_sai = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf &
                            "    AND ControlaEst_sai = 1 " & vbCrLf

                If blnApontSI Then
                    ' Filter on the SI key. It is appended to this query and to later stock
                    ' queries, and stays empty without blnApontSI, so those queries then cover the
                    ' whole input of the process.
                    sqlJoinEst = " AND SiSaida.InsumoProc_sisai  = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf &
                                " AND SiSaida.Item_sisai = '" & strItem.Replace("'", "''") & "'" & vbCrLf &
                                " AND sisaida.Prod_sisai = " & produto & vbCrLf &
                                " AND sisaida.Contrato_sisai = " & contrato & vbCrLf &
                                " AND sisaida.Comp_sisai = '" & strCompPl.Replace("'", "''") & "'" & vbCrLf &
                                " AND sisaida.InsumoPL_sisai = '" & strInsumoPL.Replace("'", "''") & "'" & vbCrLf &
                                " AND sisaida.NumProc_sisai = " & numProc & vbCrLf
                End If

                strAux = strAux & sqlJoinEst
                rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                If Not rsCalculo.EOF Then
                    ' Adds the earlier exits to this application's original quantity, not to its
                    ' converted value.
                    qtdeAAplicempresa = Dec(Dec(qtdeAAplicempresa) + Dec(Dbl(rsCalculo.Fields("TotSaida").Value)))
                End If
                ' True when this application brings the total taken out to at least the quantity
                ' of the process item, e.g. 8 already out plus 2 now against 10 needed. Only then
                ' does the closing cent adjustment below run, and only then may pass 3 accept a
                ' small leftover through RetornaDiferencaValorFormatadoSaida.
                blnVerifAplic = (Dec(qtdeAAplicempresa) >= Dec(qtdeNecessaria))

                If blnVerifAplic Then
                    strAux = " SELECT MESPL_IREQ, NumProc_sai, Ins_sai, "
                    ' With the SiSaida join, type 1 sums exit quantities and type 2 sums quantity
                    ' times price plus difference for each SiSaida row. Without the join, type 2
                    ' multiplies the summed Saida quantity by the item's unit value and adds the
                    ' positive requisition differences. Str writes the decimal with a period
                    ' whatever the culture, which the SQL text needs.
                    If sqlComplementarEstoque <> "" Then
                        strAux = strAux & vbCrLf &
                             " CAST(SUM(COALESCE(" & IIf(bytG1G2 = 1, "QtdeSaida_sisai", "Qtde_sisai") & ", 0) * " &
                            IIf(bytG1G2 = 1, 1, "Preco_sisai + ValDiferenca_sisai") &
                             ") AS NUMERIC(18,6)) AS TotSaida "
                    Else
                        strAux = strAux & vbCrLf &
                             " CAST(SUM(COALESCE(Qtde_sai, 0)) * " &
                            IIf(bytG1G2 = 1, 1, Str(Dec(valUnitPl)) & " + SUM(CASE WHEN ValDiferenca_ireq > 0 THEN ValDiferenca_ireq ELSE 0 END) ") &
                             " AS NUMERIC(18,6)) AS TotSaida "
                    End If
                    strAux = strAux &
                                " FROM Saida " & vbCrLf &
                                " INNER JOIN ItensRequisicoes ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf &
                                "    AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf &
                                "    AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf &
                                "    AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf &
                                 sqlComplementarEstoque
                    strAux = strAux & " WHERE Empresa_sai = " & empresa & vbCrLf &
                                    "    AND Obra_sai = '" & strObra.Replace("'", "''") & "'" & vbCrLf &
                                    "    AND NumProc_sai =  " & numProc & vbCrLf &
                                    "    AND Ins_sai = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf &
                                    "    AND ControlaEst_sai = 1  " & vbCrLf &
                                    sqlJoinEst
                    ' Grouped per requisition PL month; the loop below adds the months together
                    ' into SiSaidaSoma.
                    strAux = strAux & "GROUP BY MESPL_IREQ, NumProc_sai, Ins_sai"
                    rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                    Do While Not rsCalculo.EOF
                        SiSaidaSoma = Dec(Dec(SiSaidaSoma) + Dec(Dbl(rsCalculo.Fields("TotSaida").Value)))
                        rsCalculo.MoveNext()
                    Loop
                    ''TRAZENDO validação para verba do item abaixo para trazer todas as requis
                    If bytG1G2 = 2 Then
                        ' For value items, adds this application and compares the total with the
                        ' item's full value: quantity times unit value, rounded, plus its
                        ' difference. A gap of at most 0.02 is absorbed into qtdeAAplic as long as
                        ' the result stays positive, so the last application closes the item
                        ' exactly. Example: 10 units at 3.333 give 33.33; with 22.22 already out
                        ' and 11.10 now, the gap of 0.01 makes qtdeAAplic 11.11.
                        SiSaidaSoma = Dec(Dec(SiSaidaSoma) + Dec(qtdeAAplic))
                        valDiferencaAjuste = (Dec(Format(Dec(qtdeNecessaria) * Dec(valUnitPl), FormatoCasas)) + Dec(valDiferencaItem)) - Dec(Format(Dec(SiSaidaSoma), FormatoCasas))
                        If ((Dec(qtdeAAplic) + Dec(valDiferencaAjuste)) > 0) And (Math.Abs(valDiferencaAjuste) <= 0.02) Then
                            qtdeAAplic = Dec(qtdeAAplic) + Dec(valDiferencaAjuste)
                        End If
                        ' Reset because the distribution step reuses this variable for its own
                        ' rounding remainder.
                        valDiferencaAjuste = Dec(0)
                    End If

                End If

                ' From here on the SiSaida join is used only with blnApontSI; without it, the
                ' zero-value check below reads Saida alone.
                If Not blnApontSI Then
                    sqlComplementarEstoque = ""
                End If

                ' Retorna a qtde de casas decimais
                Dim qtdeCasasDecimais As Integer = UAUObras.RetornaQtdeCasasDecProcesso(empresa, strObra, numProc).Quantidade

                ' A type 1 application that reaches zero quantity is rejected at once. Choose with
                ' bytG1G2 prints the SI type in the message.
                If Dec(qtdeAAplic) = 0 And bytG1G2 = 1 Then
                    strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois a quantidade informada do estoque resulta em uma aplicação zerada:" & vbCrLf &
                                            "Empresa: " & empresa & vbCrLf &
                                            "Obra: " & strObra & vbCrLf &
                                            "Processo: " & numProc & vbCrLf &
                                            "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                            "Quantidade à ser aplicada : " & UAUObras.FormatarQtdeValor(qtdeAAplic, qtdeCasasDecimais) & vbCrLf &
                                            "SI's do processo tipo: " & Choose(bytG1G2, "1 - Quantidade", "2 - Verba") & vbCrLf &
                                            vbCrLf
                    resultado.Sucesso = False
                    resultado.AddMensagem(strMensagem)
                    Return resultado
                End If

                ' Total value in the destination month after this application: the exits of that
                ' PL month plus qtdeAAplic, times the exit's unit price, grouped per price. The
                ' application is rejected when the first group totals zero and qtdeAAplic is zero,
                ' or when the month has no exits and qtdeAAplic is zero.
                strAux = " SELECT Ins_sai, CAST((SUM(" & IIf(blnApontSI, "QtdeSaida_sisai", "Qtde_sai") & ") + " & Str(qtdeAAplic) &
                         ") * ValPrecoUnit_sai AS NUMERIC(18,2)) as TotSaida " & vbCrLf &
                         " FROM Saida " & vbCrLf &
                         " INNER JOIN ItensRequisicoes " &
                         "    ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf &
                         "    AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf &
                         "    AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf &
                         "    AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf &
                         sqlComplementarEstoque & vbCrLf &
                         " WHERE Empresa_sai = " & empresa & vbCrLf &
                         "    AND Obra_sai = '" & strObra.Replace("'", "''") & "'" & vbCrLf &
                         "    AND NumProc_sai = " & numProc & vbCrLf &
                         "    AND Ins_sai = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf &
                         "    AND MesPL_ireq =  " & FormatarDataBD(CDate(strMesDestino), False) & vbCrLf &
                         "    AND ControlaEst_sai = 1 " & vbCrLf &
                         sqlJoinEst & vbCrLf &
                         " GROUP BY Ins_sai, ValPrecoUnit_sai "
                rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                If Not rsCalculo.EOF Then
                    If Dec(rsCalculo.Fields("TotSaida").Value) = 0 And Dec(qtdeAAplic) = 0 Then
                        strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois a quantidade informada do estoque resulta em uma aplicação zerada:" & vbCrLf &
                                "Empresa: " & empresa & vbCrLf &
                                "Obra: " & strObra & vbCrLf &
                                "Processo: " & numProc & vbCrLf &
                                "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                "Quantidade à ser aplicada : " & UAUObras.FormatarQtdeValor(qtdeAAplic, qtdeCasasDecimais) & vbCrLf &
                                "SI's do processo tipo: " & Choose(bytG1G2, "1 - Quantidade", "2 - Verba") & vbCrLf &
                                vbCrLf
                        resultado.Sucesso = False
                        resultado.AddMensagem(strMensagem)
                        Return resultado
                    End If
                ElseIf Dec(qtdeAAplic) = 0 Then
                    strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois a quantidade informada do estoque resulta em uma aplicação zerada:" & vbCrLf &
                                           "Empresa: " & empresa & vbCrLf &
                                           "Obra: " & strObra & vbCrLf &
                                           "Processo: " & numProc & vbCrLf &
                                           "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                           "Quantidade à ser aplicada : " & UAUObras.FormatarQtdeValor(qtdeAAplic, qtdeCasasDecimais) & vbCrLf &
                                           "SI's do processo tipo: " & Choose(bytG1G2, "1 - Quantidade", "2 - Verba") & vbCrLf &
                                           vbCrLf
                    resultado.Sucesso = False
                    resultado.AddMensagem(strMensagem)
                    Return resultado
                End If

                ''Verificar todas as requisições para trazer tudo
                bitAchGraudif = False

                'Resgata primeiro as qtdes levando em consideração a data de aplicação e a prevista
                For contNecAplic = 1 To 3
                    ' Pass 3 is skipped when an earlier move already brought the remaining need to
                    ' zero.
                    If contNecAplic = 3 And Not blnPossuiFaltamSomar Then
                        Exit For
                    End If

                    Dim sinal As String

                    ' Comparison used against strMesDestino: = in pass 1 (the destination month
                    ' itself), > in pass 2 (later months), < in pass 3 (earlier months).
                    sinal = Choose(contNecAplic, "=", ">", "<")

                    ' One row per SI key and month. Fator_cu is the unit conversion factor for
                    ' type 1 and 1 for type 2. QtdeValorSI is the summed SI quantity for type 1,
                    ' or the summed value with each line rounded to two decimals for type 2.
                    ' QtdeValorSaida is what SiSaida already holds for the same key and month, in
                    ' the same measure. So QtdeValorSI minus QtdeValorSaida is the SI balance
                    ' still free in that month.
                    strAux = "SELECT CodInsProc_item, 
       Item_itsi, 
       Prod_itsi, 
       Contrato_itsi, 
       Comp_itsi, 
       InsumoPL_itsi, 
       PlMes_itsi, 
       (CASE WHEN G1G2_ins = 1 THEN COALESCE(Fator_cu,1) ELSE 1 END) AS Fator_cu, CAST(CASE WHEN G1G2_ins = 1 THEN 
                    SUM(CASE WHEN UnidPL_cu = UnidProc_item THEN 
                            Qtde_itsi  
                       ELSE Qtde_itsi 
                       END) 
                    ELSE 
                       CAST((SUM(CAST(Preco_itsi * Qtde_itsi AS NUMERIC(18,2))))  AS NUMERIC(30,18)) 
                 END AS NUMERIC(30,18)) AS QtdeValorSI, 
"

                    ''  bloco para calcular o que possui em saída
                    strAux = strAux & " ( 
         /*Calculando o que possui em saida*/ 
          SELECT CASE WHEN G1G2_ins = 1 THEN 
                      COALESCE(SUM(SiS.QtdeSaida_sisai),0) 
                 ELSE 
                      SUM(COALESCE(SiS.Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END 
                 END AS  TotalAplic 
            FROM SiSaida AS SiS 
           WHERE Empresa_sisai = Empresa_item 
             AND Obra_sisai = ObraProc_Item 
             AND SiS.InsumoProc_sisai = CodInsProc_Item 
             AND SiS.Item_sisai = Item_itsi 
             AND SiS.Comp_sisai = Comp_itsi 
             AND SiS.Prod_sisai = Prod_itsi 
             AND SiS.Contrato_sisai = Contrato_itsi 
             AND SiS.Comp_sisai = Comp_itsi 
             AND SiS.InsumoPL_sisai = InsumoPL_itsi 
             AND SiS.PLMes_sisai = ItemProcSi.PLMes_itsi 
             AND SiS.NumProc_sisai = NumProc_Item 
      ) AS QtdeValorSaida, Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item 
"
                    strAux = strAux & "   FROM ItemProcSi " & vbCrLf &
                                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos, EnumJoinType.INNER, "", "", "") & vbCrLf &
                                         "   INNER JOIN Itens_Proc " & vbCrLf &
                                         "   ON Empresa_item = Empresa_itsi " & vbCrLf &
                                         "   AND ObraProc_item = Obra_itsi " & vbCrLf &
                                         "   AND NumProc_item = NumProc_itsi " & vbCrLf
                    ' The LEFT JOIN keeps rows whose units have no ConversaoUnid entry; their null
                    ' factor becomes 1 through COALESCE.
                    strAux = strAux & " AND CodInsProc_item = InsumoProc_itsi " & vbCrLf &
                                      " LEFT JOIN ConversaoUnid " & vbCrLf &
                                      "     ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu " & vbCrLf &
                                      "     AND Insumos.Unid_Ins = ConversaoUnid.UnidConvertida_cu " & vbCrLf &
                                      " WHERE Empresa_itsi = " & empresa & "     AND Obra_itsi = '" & strObra.Replace("'", "''") & "'     AND NumProc_itsi = " & numProc & "     AND InsumoProc_itsi = '" & strInsumoProc.Replace("'", "''") & "'" & vbCrLf
                    ' ContasAPagar ignores the pass comparison and reads the origin month in every
                    ' pass. Other screens compare PlMes_itsi with strMesDestino using sinal.
                    If TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.ContasAPagar Then
                        strAux = strAux & "     AND PlMes_itsi = " & FormatarDataBD(CDate(strMesOrigem), False) & vbCrLf
                    Else
                        strAux = strAux & "     AND PlMes_itsi " & sinal & FormatarDataBD(CDate(strMesDestino), False) & vbCrLf
                    End If

                    ' Leaves out the months this instance already recorded as holding a created
                    ' destination SI.
                    If (_MesDestinoSiCriada.Count > 0) Then
                        strAux = strAux & "     AND PlMes_itsi NOT IN (" & String.Join(", ", _MesDestinoSiCriada.ToArray) & ")" & vbCrLf
                    End If

                    ' Leaves out months for which the obra has a Volta row with Status_vo = 1.
                    strAux = strAux & "  AND NOT EXISTS (                    SELECT *                    From  Volta                    Where Empresa_vo = Empresa_item                    AND   Obra_vo = ObraProc_item                    AND   Mes_vo = ItemProcSi.PLMes_itsi                    AND   Status_vo = 1) " & vbCrLf

                    If blnApontSI Then
                        strAux = strAux & " AND Item_itsi = '" & strItem.Replace("'", "''") & "'  AND Prod_itsi = " & produto & "  AND Contrato_itsi = " & contrato & "  AND Comp_itsi = '" & strCompPl.Replace("'", "''") & "'  AND InsumoPL_itsi = '" & strInsumoPL.Replace("'", "''") & "'"
                    End If

                    strAux = strAux & "   GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 
            Itens_Proc.CodInsProc_Item, G1G2_ins, QtdeProc_item, Total_item,ValUnitProc_Item,PlMes_itsi,  
            Fator_cu, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi 
"

                    ' For bytTela 0 and 1, rows come newest month first and, within a month,
                    ' largest SI first; this is the order in which the distribution loop takes
                    ' cost. Other bytTela values get the database's order.
                    If bytTela = 1 Or bytTela = 0 Then
                        strAux = strAux & " ORDER BY  plMes_itsi desc, QtdeValorSI desc "
                    End If

                    ' rsCalc is walked more than once: MoveFirst rewinds it for the cent
                    ' adjustment and again for the distribution loop.
                    rsCalc = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                    ' Reset per pass. dAcumCusto sums the SI quantity or value of all rows and
                    ' dAcumDesembolso sums what was already taken out, so their difference is the
                    ' free balance in the months of this pass.
                    dAcumCusto = 0
                    dAcumDesembolso = 0
                    strMesAnt = ""
                    blnAjustouSiSaida = False

                    Do While Not rsCalc.EOF
                        ' Type 1 quantities are divided by the conversion factor before summing;
                        ' type 2 rows carry a factor of 1, so their values are summed as they are.
                        dAcumCusto = dAcumCusto + Dec(rsCalc.Fields("QtdeValorSI").Value) / Dec(rsCalc.Fields("Fator_cu").Value)
                        dAcumDesembolso = dAcumDesembolso + Dec(rsCalc.Fields("QtdeValorSaida").Value)

                        ' When a value item's row shows more taken out than its SI holds, the
                        ' excess is pushed into the price difference of one SiSaida record of that
                        ' key and month. That record is the first whose total plus difference is
                        ' larger than the excess; its difference drops by the excess, and so does
                        ' the desembolso sum. valRestanteSiSaida is then zeroed, so no other
                        ' record is touched. Example: SI 100 and exits 100.03 take 0.03 off one
                        ' such record.
                        If bytG1G2 = 2 And Dec(rsCalc.Fields("QtdeValorSaida").Value) > Dec(rsCalc.Fields("QtdeValorSI").Value) Then
                            valRestanteSiSaida = Dec(rsCalc.Fields("QtdeValorSaida").Value) - Dec(rsCalc.Fields("QtdeValorSI").Value)

                            'afundar Valor se possível na Requi
                            objSiSaida = objGerSaida.ConsultarSiSaidaPorChaveItemProcSi(rsCalc.Fields("Empresa_item").Value,
                                                                                    rsCalc.Fields("ObraProc_Item").Value,
                                                                                    rsCalc.Fields("NumProc_Item").Value,
                                                                                    rsCalc.Fields("CodInsProc_Item").Value,
                                                                                    rsCalc.Fields("Contrato_itsi").Value,
                                                                                    rsCalc.Fields("Prod_itsi").Value,
                                                                                    rsCalc.Fields("Item_itsi").Value,
                                                                                    rsCalc.Fields("PLMes_itsi").Value,
                                                                                    rsCalc.Fields("Comp_itsi").Value,
                                                                                    rsCalc.Fields("InsumoPL_itsi").Value)

                            While objSiSaida.DefaultView.EOF = False
                                objSiSaidaInfo = objSiSaida.GetInfoData
                                If Dec(Dbl(objSiSaida.Total_sisai)) + Dec(Dbl(objSiSaida.ValDiferenca_sisai)) > Dec(valRestanteSiSaida) And Dec(valRestanteSiSaida) <> 0 Then
                                    objSiSaidaInfo.ValDiferenca_sisai = Dec(Dbl(objSiSaidaInfo.ValDiferenca_sisai)) - valRestanteSiSaida
                                    dAcumDesembolso = Dec(dAcumDesembolso) - Dec(valRestanteSiSaida)
                                    objGerSaida.AtualizarSiSaida(objSiSaidaInfo)
                                    blnAjustouSiSaida = True
                                    valRestanteSiSaida = 0
                                End If
                                objSiSaida.DefaultView.MoveNext()
                            End While
                        End If

                        strMesAnt = rsCalc.Fields("plMes_itsi").Value
                        rsCalc.MoveNext()

                        ' After the last row of pass 3, compares the need with the free balance.
                        ' The need is qtdeDiferenca2 when an earlier move already reduced it
                        ' (blnValDifCusto), otherwise the gap between qtdeDiferenca2 and
                        ' qtdeAAplic. If the need is larger, the rows are walked again to free the
                        ' shortfall one cent per row.
                        If contNecAplic = 3 And rsCalc.EOF AndAlso IIf(blnValDifCusto, Dec(qtdeDiferenca2), Dec(Math.Abs(Dec(qtdeDiferenca2) - Dec(qtdeAAplic)))) > Math.Abs(dAcumCusto - dAcumDesembolso) Then
                            rsCalc.MoveFirst()

                            ' Shortfall to free. A need of 10.02 against a balance of 10.00 gives
                            ' 0.02, so two rows can give a cent each.
                            valRestanteSiSaida = IIf(blnValDifCusto, Dec(qtdeDiferenca2), Dec(Math.Abs(Dec(qtdeDiferenca2) - Dec(qtdeAAplic)))) - Dec(dAcumCusto - dAcumDesembolso)

                            Do While Not rsCalc.EOF
                                If valRestanteSiSaida > 0 Then
                                    'buscar primeiro um item processi com valor de vantagem e que possua requisição
                                    'afundar Valor se possível na Requi
                                    objSiSaida = objGerSaida.ConsultarSiSaidaPorChaveItemProcSi(rsCalc.Fields("Empresa_item").Value,
                                                                                rsCalc.Fields("ObraProc_Item").Value,
                                                                                rsCalc.Fields("NumProc_Item").Value,
                                                                                rsCalc.Fields("CodInsProc_Item").Value,
                                                                                rsCalc.Fields("Contrato_itsi").Value,
                                                                                rsCalc.Fields("Prod_itsi").Value,
                                                                                rsCalc.Fields("Item_itsi").Value,
                                                                                rsCalc.Fields("PLMes_itsi").Value,
                                                                                rsCalc.Fields("Comp_itsi").Value,
                                                                                rsCalc.Fields("InsumoPL_itsi").Value)

                                    While objSiSaida.DefaultView.EOF = False
                                        objSiSaidaInfo = objSiSaida.GetInfoData
                                        ' A SiSaida record qualifies when its total plus
                                        ' difference exceeds 0.01 and VerificarEstoqueAplicado
                                        ' accepts the row's SI value less 0.01. The first
                                        ' qualifying record loses 0.01 from its difference, the
                                        ' desembolso sum drops by 0.01, and the walk moves to the
                                        ' next SI row. When this walk ends, rsCalc is at EOF,
                                        ' which also ends the outer loop.
                                        If Dec(Dbl(objSiSaida.Total_sisai)) + Dec(Dbl(objSiSaida.ValDiferenca_sisai)) > 0.01 Then
                                            If UAUAlmox.VerificarEstoqueAplicado(rsCalc.Fields("Empresa_item").Value, rsCalc.Fields("ObraProc_Item").Value, rsCalc.Fields("NumProc_Item").Value, rsCalc.Fields("CodInsProc_Item").Value, rsCalc.Fields("PLMes_itsi").Value, Dec(rsCalc.Fields("QtdeValorSI").Value) - 0.01, True, "=").Sucesso Then
                                                valRestanteSiSaida = valRestanteSiSaida - 0.01
                                                objSiSaidaInfo.ValDiferenca_sisai = Dec(Dbl(objSiSaidaInfo.ValDiferenca_sisai)) - 0.01
                                                dAcumDesembolso = Dec(dAcumDesembolso) - Dec(0.01)
                                                objGerSaida.AtualizarSiSaida(objSiSaidaInfo)
                                                blnAjustouSiSaida = True
                                                Exit While
                                            End If
                                        End If
                                        objSiSaida.DefaultView.MoveNext()
                                    End While
                                End If
                                rsCalc.MoveNext()
                            Loop

                        End If
                    Loop
                    strMesAnt = ""
                    ' Changes to SiSaida alter QtdeValorSaida, so the query runs again and the
                    ' distribution step reads the new balances. dAcumCusto and dAcumDesembolso
                    ' keep the totals from the walk above, lowered by the amounts subtracted
                    ' there.
                    If blnAjustouSiSaida Then
                        rsCalc = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If

                    If contNecAplic = 1 Then
                        ' Pass 1 result: the free balance of strMesDestino itself.
                        qtdeDiferenca2 = Dec(dAcumCusto) - Dec(dAcumDesembolso)
                        qtdeDiferenca2 = Dec(qtdeDiferenca2)
                        ' No move is needed on DemaisTelas when that balance is positive and
                        ' covers qtdeAAplic, or falls short by at most 0.01 for type 2 or by less
                        ' than 0.01 for type 1. For example, a balance of 40.00 with 40.01 to
                        ' apply passes for type 2. The function then returns success before
                        ' anything is written.
                        If (qtdeDiferenca2 > 0 And TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.DemaisTelas) AndAlso (Dec(qtdeDiferenca2) >= Dec(qtdeAAplic) Or bytG1G2 = 2 And Math.Abs(Dec(qtdeDiferenca2) - Dec(qtdeAAplic)) <= 0.01 Or bytG1G2 = 1 And Math.Abs(Dec(qtdeDiferenca2) - Dec(qtdeAAplic)) < 0.01) Then
                            resultado.Sucesso = True
                            resultado.LimparMensagem()
                            Return resultado
                        End If
                    Else
                        If TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.ContasAPagar Then
                            ' For ContasAPagar, the need in passes 2 and 3 starts from the whole
                            ' applied amount, whatever pass 1 found.
                            qtdeDiferenca2 = qtdeAAplic
                        End If
                        ' Saved so that pass 2 can restore qtdeDiferenca2 when it finds nothing to
                        ' move, letting pass 3 compute the same shortfall again.
                        qtdeSIVerificar = qtdeDiferenca2

                        ' Reads as (no move yet and DemaisTelas) or (non-zero screen and a zero
                        ' need). The need becomes the gap between the pass 1 balance and
                        ' qtdeAAplic, e.g. 30 free against 40 to apply gives 10. After a move in
                        ' pass 2, blnValDifCusto is set and pass 3 keeps the remaining need
                        ' unchanged.
                        If Not blnValDifCusto And TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.DemaisTelas Or TelaManutDataProrrogParcela <> 0 And qtdeDiferenca2 = 0 Then
                            qtdeDiferenca2 = Dec(Math.Abs(Dec(qtdeDiferenca2) - Dec(qtdeAAplic)))
                        End If

                        ' Cleared once the need has been read; a move in this pass sets it again
                        ' for the next pass.
                        blnValDifCusto = False

                        ' If the free balance of this pass is within a cent of the need, the need
                        ' is set to the balance so the leftover cent does not fail the pass.
                        ' Within a cent means at most 0.01 for type 2 and less than 0.01 for type
                        ' 1: a balance of 9.99 against a need of 10.00 makes the need 9.99.
                        If Dec(dAcumCusto - dAcumDesembolso) > 0 AndAlso (bytG1G2 = 2 And Math.Abs(dAcumCusto - dAcumDesembolso - qtdeDiferenca2) <= 0.01 Or
                                                                         bytG1G2 = 1 And Math.Abs(dAcumCusto - dAcumDesembolso - qtdeDiferenca2) < 0.01) Then
                            qtdeDiferenca2 = Dec(dAcumCusto - dAcumDesembolso)
                        End If

                        'Se estiver verificando com a BPF e for um processo mixto ou custo
                        'Verifica a necessidade de antecipação ou não para o mes futuro
                        If contNecAplic = 3 And bytG1G2 = 2 And blnVerifAplic _
                            And qtdeDiferenca2 > Dec(dAcumCusto - dAcumDesembolso) _
                            And TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.DemaisTelas Then

                            ' Applies in pass 3 when this application completes a value item on
                            ' DemaisTelas and the earlier months cannot cover the need. Success is
                            ' still returned if the uncovered part plus the value from
                            ' RetornaDiferencaValorFormatadoSaida is zero or less.
                            If (qtdeDiferenca2 - Dec(dAcumCusto - dAcumDesembolso)) + Dec(objGerAplicacaoEstoque.RetornaDiferencaValorFormatadoSaida(empresa, strObra, numProc, strInsumoProc)) <= 0 Then
                                qtdeDiferenca2 = Dec(dAcumCusto - dAcumDesembolso)
                                resultado.Sucesso = True
                                resultado.LimparMensagem()
                                Return resultado
                            End If
                        End If

                        'Se o acumulado existe menos o acumulado de desembolso(saída) (diferença) for maior que 0 e for  verba
                        'Ou o acumulado existe menos o acumulado de desembolso(saída) (diferença) for maior que 0 e for quantidade
                        'Ou o acumulado do Valor da SI por mes for maior igual que a quantidade necessária(qtdeDiferenca2) para aplicar no pro antecipar ou postecipar
                        If Dec(Math.Abs(Dec(dAcumCusto) - Dec(dAcumDesembolso))) > 0 And contNecAplic < 3 _
                        Or Dec(Math.Abs(Dec(dAcumCusto) - Dec(dAcumDesembolso))) >= qtdeDiferenca2 And contNecAplic = 3 Then
                            ' Pass 2 enters here with any non-zero balance; pass 3 only with a
                            ' balance at least equal to the need. The rows are rewound and walked
                            ' again, taking cost row by row until the need is covered.
                            If rsCalc.RecordCount > 0 Then
                                rsCalc.MoveFirst()
                            End If
                            dAcumCusto = 0
                            dAcumDesembolso = 0
                            blnEnt = False
                            ' Each row adds its SI and its exits to the running sums; the walk
                            ' stops at the last row or when the need reaches zero.
                            Do While Not rsCalc.EOF And qtdeDiferenca2 > 0
                                dAcumCusto = Dec(dAcumCusto) + Dec(Dec(rsCalc.Fields("QtdeValorSI").Value)) / Dec(rsCalc.Fields("Fator_cu").Value)
                                dAcumDesembolso = dAcumDesembolso + Dec(rsCalc.Fields("QtdeValorSaida").Value)

                                strMesAnt = rsCalc.Fields("PlMes_itsi").Value

                                If blnApontSI Then
                                    ' Approved SI breakdown for the origin month: for the caller's
                                    ' SI key with blnApontSI, otherwise for the key of the current
                                    ' row. Its first row supplies the type, units, share and month
                                    ' for the DTO built below.
                                    rsSaida = UAUAlmox.RetornaCalculoSIsAprovada(empresa, strObra, numProc, strMesAnt, strInsumoProc, strItem, contrato, produto,
                                                                                 strCompPl, strInsumoPL).DefaultView
                                Else
                                    rsSaida = UAUAlmox.RetornaCalculoSIsAprovada(empresa, strObra, numProc, strMesAnt, strInsumoProc, (rsCalc.Fields("Item_itsi").Value),
                                                                                 (rsCalc.Fields("Contrato_itsi").Value), (rsCalc.Fields("Prod_itsi").Value),
                                                                                 (rsCalc.Fields("Comp_itsi").Value), (rsCalc.Fields("InsumoPL_itsi").Value)).DefaultView
                                End If

                                ' Moving on here means rsCalc already points at the next row; the
                                ' current row is used below only through strMesAnt and rsSaida.
                                rsCalc.MoveNext()

                                ' Running balance since the last row that gave cost. A balance
                                ' above zero but no more than 0.01, in a month with exits that
                                ' RealizouFechamento reports as closed, counts as nothing, so a
                                ' closed month is not touched for a single cent.
                                qtdeJaAplicada = Dec(dAcumCusto) - Dec(dAcumDesembolso)
                                If (dAcumDesembolso > 0) And ((Dec(dAcumCusto) - Dec(dAcumDesembolso)) <= 0.01) And ((Dec(dAcumCusto) - Dec(dAcumDesembolso)) > 0) _
                                    AndAlso UAUObras.RealizouFechamento(strMesAnt, strObra, 0, empresa, True) Then
                                    qtdeJaAplicada = 0
                                End If

                                ' Takes the smaller of balance and need: with 7 free and a need of
                                ' 10, 7 moves from this row and 3 is left for later rows.
                                If qtdeJaAplicada >= qtdeDiferenca2 Then
                                    dResultadoCusto = qtdeDiferenca2
                                Else
                                    dResultadoCusto = qtdeJaAplicada
                                End If

                                If dResultadoCusto > 0 Then
                                    ' A row that gives cost resets the sums, so the next row's
                                    ' balance is counted on its own. blnEnt marks that cost was
                                    ' taken, which makes the share below 1.
                                    blnEnt = True
                                    dAcumCusto = 0
                                    dAcumDesembolso = 0

                                    ' Sums everything taken from origin rows. After the walk it is
                                    ' compared with qtdeDifSaida, the sum placed into the
                                    ' destination, and any difference is spread.
                                    qtdeGeralAAplicCusto = Dec(qtdeGeralAAplicCusto) + Dec(dResultadoCusto)
                                    dQtdeSaida = Dec(dResultadoCusto)

                                    'Retornando órigem do Projeto.
                                    strAux = "SELECT DISTINCT TipoDoc_proc, CodMed_proc  " & vbCrLf &
                                             " FROM Dados_Proc " & vbCrLf &
                                             " WHERE Empresa_proc = " & empresa & vbCrLf &
                                             "    AND Obra_proc = '" & strObra.Replace("'", "''") & "'" & vbCrLf &
                                             "    AND Num_proc = " & numProc & vbCrLf &
                                             " UNION " & vbCrLf &
                                             " SELECT DISTINCT TipoProc_pag, CodMed_pag " & vbCrLf &
                                             " FROM ContasPagas " & vbCrLf &
                                             " WHERE Empresa_pag = " & empresa & vbCrLf &
                                             "    AND ObraProc_pag = '" & strObra.Replace("'", "''") & "'" & vbCrLf &
                                             "    AND NumProc_pag = " & numProc

                                    ' Reads the first row of the process origin, from Dados_Proc
                                    ' or, through the UNION, ContasPagas. When its TipoDoc is not
                                    ' 7 and its CodMed is positive, VerificaSIIguais must confirm
                                    ' that the SIs of the origin and destination months match;
                                    ' otherwise the function fails.
                                    rsDadosProc = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                                    'Executa se o processo for = Cont-Taxa.
                                    If (rsDadosProc.Fields("TipoDoc_Proc").Value <> 7) And (Dbl(rsDadosProc.Fields("CodMed_Proc").Value) > 0) Then
                                        Dim resultadoArgumento = UAUAlmox.VerificaSIIguais(empresa, strObra, numProc, strInsumoProc, strMesAnt, strMesDestino)
                                        ' Exibe mensagem informando que não será possível antecipar custo para SI se não tiver a mesma quantidade no prox mes.
                                        If Not resultadoArgumento.Sucesso Then
                                            strMensagem = "Não será possivel realizar à aplicação do material abaixo, o processo é contrato de material e é necessário que para a antecipar/prorrogar o custo as SI's aprovadas do mês de origem (" & Format(strMesAnt, "MM/YYYY") & ") sejam igual à SI's do mês selecionado para aplicação." &
                                                            "Empresa: " & empresa & vbCrLf &
                                                            "Obra: " & strObra & vbCrLf &
                                                            "Processo: " & numProc & vbCrLf &
                                                            "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                                            "Valor à antecipar/prorrogar: " & UAUObras.FormatarQtdeValor(dResultadoCusto, qtdeCasasDecimais)
                                            resultado.Sucesso = False
                                            resultado.AddMensagem(strMensagem)
                                            Return resultado
                                        End If
                                    End If

                                    ' Cost cannot be taken from a month that RealizouFechamento
                                    ' reports as closed.
                                    If UAUObras.RealizouFechamento(strMesAnt, strObra, empresa, 0, True) Then
                                        strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois para o processo é necessário a antecipação ou prorrogação de um custo e o mês requisitado  está fechado." & vbCrLf &
                                            "Empresa: " & empresa & vbCrLf &
                                            "Obra: " & strObra & vbCrLf &
                                            "Processo: " & numProc & vbCrLf &
                                            "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                            "Mês para antecipação/prorrogação : " & strMesAnt & vbCrLf
                                        resultado.Sucesso = False
                                        resultado.AddMensagem(strMensagem)
                                        Return resultado
                                    End If

                                    ' dQtdeSaida is set to zero inside the body, so the body runs
                                    ' at most once per origin row, on the first row of rsSaida,
                                    ' and yields one DTO.
                                    Do While Not rsSaida.EOF And Dec(dQtdeSaida) > 0
                                        'verificar primero se o item selecionado possui insumo no mes para não cria nova SI
                                        bitAntecip = False
                                        strMensagem = ""
                                        ' Its result replaces resultado. It ends the function only
                                        ' when it failed, bitAntecip came back True, and origin
                                        ' and destination fall in the same month and year.
                                        resultado = UAUAlmox.VerificaProcessoAdContrato(empresa, strObra, numProc, strInsumoProc, strMesAnt, strMesDestino,
                                                        bitAntecip, True)
                                        If Not resultado.Sucesso And bitAntecip And
                                           Format(CDate(strMesAnt), "MM/yyyy") = Format(CDate(strMesDestino), "MM/yyyy") Then
                                            Return resultado
                                        End If

                                        ' QtdeConvertida converts type 1 amounts from the process
                                        ' unit to the input unit before they are written; type 2
                                        ' values are used as they are.
                                        If rsSaida.Fields("G1G2_ins").Value = 1 Then
                                            resultado = UAUAlmox.QtdeConvertida(rsSaida.Fields("UnidProc_item").Value,
                                                                                                  rsSaida.Fields("Unid_ins").Value, Dec(dQtdeSaida), True, qtdeConverti,
                                                                                                  qtdeCasasDecimais, True)
                                            If resultado.Sucesso = False Then
                                                Return resultado
                                            End If
                                        Else
                                            qtdeConverti = Dec(dQtdeSaida)
                                        End If

                                        qtdeFormatada = Dec(qtdeConverti)
                                        dQtdeSaida = Dec(0)

                                        With rsSaida
                                            ' Takes the amount out of the origin month.
                                            ' AnteciparSiPend gets strMesAnt as origin and no
                                            ' destination, AtualizaSIAprovada gets the "-" sign,
                                            ' then SIPendGerarSI runs for that month.
                                            UAUObras.AnteciparSiPend(empresa, strObra, .Fields("InsumoPl_itsi").Value, .Fields("Comp_itsi").Value,
                                                                     .Fields("Item_itsi").Value, CInt(.Fields("Contrato_itsi").Value), CInt(.Fields("Prod_itsi").Value),
                                                                     strMesAnt, "",
                                                                     Dec(Format(qtdeFormatada, FormatoCasas)), CByte(.Fields("G1G2_ins").Value), usuario,
                                                                     True, True, False, 0, 1)

                                            UAUAlmox.AtualizaSIAprovada(empresa, strObra, numProc, strMesAnt, strInsumoProc, .Fields("InsumoPl_itsi").Value,
                                                                        .Fields("Comp_itsi").Value, CInt(.Fields("Prod_itsi").Value),
                                                                        CInt(.Fields("Contrato_itsi").Value), Dec(Format(qtdeFormatada, FormatoCasas)),
                                                                        .Fields("Item_itsi").Value,
                                                                        CByte(.Fields("G1G2_ins").Value), "-", usuario)
                                            blnAtualizouItemProcSI = True

                                            Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(empresa, strObra, "", .Fields("Comp_itsi").Value, .Fields("Item_itsi").Value,
                                                                                                       strMesAnt, CInt(.Fields("Contrato_itsi").Value), CInt(.Fields("Prod_itsi").Value),
                                                                                                       usuario, False)
                                        End With

                                        'Explodir e inserir planejamento no mes
                                        Dim mesdestino As New DTOs.MesDestinoDTO()
                                        ' Snapshot of the approved SI row that cost came from. It
                                        ' is used to place the amount in the destination month
                                        ' and, later, to spread any remaining difference.
                                        With mesdestino
                                            .G1G2_ins = CByte(rsSaida.Fields("G1G2_ins").Value)
                                            .UnidProc_item = rsSaida.Fields("UnidProc_item").Value
                                            .Unid_ins = rsSaida.Fields("Unid_ins").Value
                                            .ValorSIPorc = CDec(rsSaida.Fields("ValorSIPorc").Value)
                                            .TotalQtdeValorSIMes = rsSaida.Fields("TotalQtdeValorSIMes").Value
                                            .PlMes_itsi = CDate(rsSaida.Fields("PlMes_itsi").Value)
                                            .Contrato_itsi = rsSaida.Fields("Contrato_itsi").Value
                                            .Prod_itsi = rsSaida.Fields("Prod_itsi").Value
                                            .Item_itsi = rsSaida.Fields("Item_itsi").Value
                                            .Comp_itsi = rsSaida.Fields("Comp_itsi").Value
                                            .InsumoPl_itsi = rsSaida.Fields("InsumoPl_itsi").Value
                                            .QtdeValorSI = CDec(rsSaida.Fields("QtdeValorSI").Value)

                                            ' For ContasAPagar the DTO describes the moved amount
                                            ' in strMesDestino, so its month meets the not-earlier
                                            ' test used in pass 2.
                                            If TelaManutDataProrrogParcela = TelaManutDataProrrogParcela.ContasAPagar Then
                                                .QtdeValorSI = Dec(Format(qtdeFormatada, FormatoCasas))
                                                .TotalQtdeValorSIMes = Dec(Format(qtdeFormatada, FormatoCasas))
                                                .PlMes_itsi = strMesDestino
                                            End If

                                            ' Starts at the SI share and is lowered by each amount
                                            ' placed from this DTO; only DTOs with a positive
                                            ' remainder are used again.
                                            .ValorSIPorcOriginal = CDec(rsSaida.Fields("ValorSIPorc").Value)
                                        End With
                                        lstMesDestino.Add(mesdestino)
                                        rsSaida.MoveNext()
                                    Loop

                                    ' The destination month must pass VerificaProcessoAdContrato.
                                    ' If it does not, the function returns failure with the result
                                    ' object as it stands.
                                    If UAUAlmox.VerificaProcessoAdContrato(empresa, strObra, numProc, strInsumoProc, strMesDestino, strMesDestino, bitAntecip, False).Sucesso Then
                                        qtdeSIDistribuir = Dec(0)
                                        valDiferencaAjuste = Dec(0)
                                        For Each mesDestinoItem As DTOs.MesDestinoDTO In lstMesDestino
                                            ' Picks a DTO with remaining share whose month lies on
                                            ' this pass's side: not before strMesDestino in pass
                                            ' 2, before it in pass 3. The loop ends after the
                                            ' first DTO picked.
                                            If (mesDestinoItem.ValorSIPorcOriginal > 0) And IIf(contNecAplic = 2, mesDestinoItem.PlMes_itsi >= CDate(strMesDestino), mesDestinoItem.PlMes_itsi < CDate(strMesDestino)) Then
                                                bytG1G2Mes = mesDestinoItem.G1G2_ins
                                                unidProcItem = mesDestinoItem.UnidProc_item
                                                unidIns = mesDestinoItem.Unid_ins
                                                valorSIPorc = mesDestinoItem.ValorSIPorc
                                                totalQtdeValorSIMes = CDec(mesDestinoItem.TotalQtdeValorSIMes)
                                                strPlMes = CStr(mesDestinoItem.PlMes_itsi)
                                                contratoPl = CInt(mesDestinoItem.Contrato_itsi)
                                                prodPl = CInt(mesDestinoItem.Prod_itsi)
                                                itemPl = mesDestinoItem.Item_itsi
                                                compPl = mesDestinoItem.Comp_itsi
                                                insumoPl = mesDestinoItem.InsumoPl_itsi
                                                qtdeValorSIMes = mesDestinoItem.QtdeValorSI

                                                qtdeConverti = Dec(0)
                                                If bytG1G2Mes = 1 Then
                                                    ' For type 1, the amount taken is converted from the
                                                    ' process unit to the input unit.
                                                    resultado = UAUAlmox.QtdeConvertida(unidProcItem, unidIns, dResultadoCusto, True, qtdeConverti, qtdeCasasDecimais, True)
                                                    If resultado.Sucesso = False Then
                                                        Return resultado
                                                    End If
                                                Else
                                                    qtdeConverti = Dec(dResultadoCusto)
                                                End If

                                                perGeralCusto = Dec(0)
                                                perGeralCusto = Dec(Format(Dec(Dec(valorSIPorc) / Dec(totalQtdeValorSIMes)), ""))
                                                If blnEnt Then
                                                    perGeralCusto = 1
                                                End If
                                                ' With blnEnt set for the row just taken, the share
                                                ' is 1, so qtdeDifSaida grows by the whole amount
                                                ' and the whole converted amount is placed, rounded
                                                ' to two decimals.
                                                qtdeDifSaida = Dec(qtdeDifSaida) + Dec(dResultadoCusto) * Dec(perGeralCusto)
                                                qtdeFormatada = CDec(Format(Dec(Format(Dec(qtdeConverti) * Dec(perGeralCusto), FormatoCasas)), FormatoCasas))

                                                ' For type 2, the rounded amount is summed. When
                                                ' this DTO is last in the list, it also gets the
                                                ' remainder dResultadoCusto minus that sum, so
                                                ' rounding loses no value: 10.004 rounded to 10.00
                                                ' gets the 0.004 back.
                                                If bytG1G2Mes = 2 Then
                                                    qtdeSIDistribuir = qtdeSIDistribuir + qtdeFormatada
                                                    If mesDestinoItem Is lstMesDestino.Last() Then
                                                        valDiferencaAjuste = Dec(dResultadoCusto) - Dec(qtdeSIDistribuir)
                                                        qtdeFormatada = Dec(qtdeFormatada) + Dec(valDiferencaAjuste)
                                                    End If
                                                End If

                                                ' Adds the amount to the destination month:
                                                ' AnteciparSiPend with no origin and strMesDestino
                                                ' as destination.
                                                UAUObras.AnteciparSiPend(empresa, strObra, insumoPl, compPl, itemPl, contratoPl, prodPl,
                                                                         "", strMesDestino, Dec(qtdeFormatada), bytG1G2Mes, usuario,
                                                                         False, False, False, 1, 1)

                                                ' On screens other than DemaisTelas the destination
                                                ' month is recorded, so later calls on this instance
                                                ' exclude it from the SI search.
                                                If TelaManutDataProrrogParcela <> 0 Then
                                                    AddMesDestinoSICriada(FormatarDataBD(CDate(strMesDestino), False))
                                                End If

                                                ''Get Contrato/Servicos
                                                strAux = " SELECT COUNT(*) as Existe FROM ItemProcSI WHERE Empresa_itsi = " & empresa & " AND Obra_itsi = '" & strObra.Replace("'", "''") &
                                                            "' AND NumProc_itsi = " & numProc & " AND InsumoProc_itsi = '" & strInsumoProc.Replace("'", "''") & "' AND Contrato_itsi = " & contratoPl &
                                                            " AND Prod_itsi = " & prodPl & " AND Item_itsi = '" & itemPl &
                                                            "' AND Comp_itsi = '" & compPl & "' AND PlMes_itsi = " & FormatarDataBD(CDate(Trim(strMesDestino)), False) &
                                                            " AND InsumoPL_itsi = '" & insumoPl & "'"
                                                ' Counts the ItemProcSI rows the key already has in
                                                ' the destination month. A count of zero, together
                                                ' with the input missing from CompIns, marks a new
                                                ' entry whose coefficient or price is then set from
                                                ' the moved amount.
                                                rsExiste = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                                                ' Extra filter for ConsultarServicosPL: planned
                                                ' services in the destination month with a positive
                                                ' quantity, which also keeps qtdePlanejada non-zero
                                                ' for the divisions below.
                                                strAux = "AND Qdade_pls > 0 " &
                                                            "AND Mes_pls = " & FormatarDataBD(CDate(Trim(strMesDestino)), False)

                                                strAux = Queries.AplicacaoMaterial.ConsultarServicosPL(empresa, strObra, mesDestinoItem.Item_itsi, mesDestinoItem.Comp_itsi, CInt(mesDestinoItem.Prod_itsi), CInt(mesDestinoItem.Contrato_itsi),
                                                                                            "", "Mes_pls, Qdade_pls, ProdEq_plt", strAux, "", "", "", False, "")

                                                rsProcesso = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                                                ' Without planning in the destination month the cost
                                                ' has nowhere to go, and the function fails.
                                                If rsProcesso.EOF Then
                                                    strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois não existe planejamento no mês: " & strMesDestino & vbCrLf &
                                                       "Empresa: " & empresa & vbCrLf &
                                                       "Obra: " & strObra & vbCrLf &
                                                       "Processo: " & numProc & vbCrLf &
                                                       "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                                       "Custo à antecipar/prorrogar: " & qtdeDiferenca2
                                                    resultado.Sucesso = False
                                                    resultado.AddMensagem(strMensagem)
                                                    Return resultado
                                                End If

                                                strAux = Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, empresa, strObra, insumoPl, strMesDestino,
                                                                                        itemPl, compPl, prodPl, contratoPl, "*", "", "", "",
                                                                                        False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")

                                                rsSisaida = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                                                ' Records whether the input already existed in the
                                                ' composition before CriarInsumoNoServicoPL may add
                                                ' it; the UPDATE texts below keep or replace
                                                ' Preco_cins according to it.
                                                blnIns = (Not rsSisaida.EOF)

                                                valUnitServicoPL = 0
                                                If (Not rsSisaida.EOF) Then
                                                    valUnitServicoPL = rsSisaida.Fields("coef_cins").Value * rsSisaida.Fields("preco_cins").Value
                                                End If

                                                ' Planning is adjusted only when the input is
                                                ' missing from the service composition, or its
                                                ' coefficient times price is zero.
                                                If (rsSisaida.EOF) Or (Not rsSisaida.EOF And valUnitServicoPL = 0) Then

                                                    qtdePlanejada = Dec(rsProcesso.Fields("Qdade_pls").Value)

                                                    'Trazer qtd pl
                                                    UAUObras.CriarInsumoNoServicoPL(empresa, strObra, contratoPl, prodPl,
                                                                                    itemPl, compPl, strMesDestino, insumoPl, 1, 0, Nothing, Nothing, False, 0, 0, 1, False, "",
                                                                                    False, "", False)

                                                    ' Type 1: the moved quantity over the planned
                                                    ' quantity is a coefficient, e.g. 20 units over 100
                                                    ' planned gives 0.2. It is added to Coef_cins only
                                                    ' for a new entry. A zero Preco_cins takes the price
                                                    ' read after the input was created; a non-zero one
                                                    ' is kept only when the input existed before, and
                                                    ' otherwise also takes that price.
                                                    If Dbl(mesDestinoItem.G1G2_ins) = 1 Then

                                                        'Depois achar unitario pl
                                                        precoPL = Dec(qtdeFormatada) / qtdePlanejada

                                                        strAux = Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, empresa, strObra, insumoPl, strMesDestino,
                                                                                              itemPl, compPl, prodPl, contratoPl,
                                                                                              "Preco_cins", "", "", "",
                                                                                              False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                                                        rsMes = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                                                        valorSICalculado = 0
                                                        If Not rsMes.EOF Then
                                                            valorSICalculado = Dec(rsMes.Fields("Preco_cins").Value)
                                                        End If
                                                        If rsExiste.Fields("Existe").Value = 0 And rsSisaida.EOF Then
                                                            strAux = " SET Coef_cins = Coef_cins + " & Str(precoPL) & " , Preco_cins = CASE WHEN Preco_cins = 0 THEN " & Str(valorSICalculado) & " ELSE " & IIf(blnIns, "Preco_cins", Str(valorSICalculado)) & " END"
                                                        Else
                                                            strAux = " SET Preco_cins = CASE WHEN Preco_cins = 0 THEN " & Str(valorSICalculado) & " ELSE " & IIf(blnIns, "Preco_cins", Str(valorSICalculado)) & " END"
                                                        End If
                                                        strAux = " UPDATE CompIns" & strAux &
                                                            " WHERE Empresa_cins = " & empresa &
                                                            " AND Obra_cins = '" & strObra.Replace("'", "''") &
                                                            "' AND Comp_cins = '" & compPl &
                                                            "' AND Item_cins = '" & itemPl &
                                                            "' AND Contrato_cins = " & contratoPl &
                                                            " AND Prod_cins = " & prodPl &
                                                            " AND Ins_cins = '" & insumoPl &
                                                            "' AND Mes_cins = " & FormatarDataBD(CDate(strMesDestino), False)
                                                        repFEstoque.ExecuteSql(strAux, Nothing, CommandTypeEnum.adCmdText, 0)
                                                    Else

                                                        ' Type 2: the moved value over the planned quantity
                                                        ' is a unit price, e.g. 500 over 100 gives 5. For a
                                                        ' new entry the price becomes that value divided by
                                                        ' the coefficient, with 1 used when the coefficient
                                                        ' is zero. The SET clauses read the old coefficient,
                                                        ' so coefficient 0 yields price 5 and coefficient 1.
                                                        ' Otherwise only a zero coefficient is raised to 1.
                                                        valorSICalculado = Dec(qtdeFormatada) / qtdePlanejada

                                                        'Depois achar unitario pl
                                                        If rsExiste.Fields("Existe").Value = 0 And rsSisaida.EOF Then
                                                            strAux = " SET Preco_cins = " & IIf(blnIns, "Preco_cins", "") & " + (" & Str(valorSICalculado) & " / " &
                                                                    "(CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END)  " & ")" & " , Coef_cins = CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END"
                                                        Else
                                                            strAux = " SET Coef_cins = CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END"

                                                        End If
                                                        strAux = " UPDATE CompIns" & strAux &
                                                            " WHERE Empresa_cins = " & empresa &
                                                            " AND Obra_cins = '" & strObra.Replace("'", "''") &
                                                            "' AND Comp_cins = '" & compPl &
                                                            "' AND Item_cins = '" & itemPl &
                                                            "' AND Contrato_cins = " & contratoPl &
                                                            " AND Prod_cins = " & prodPl &
                                                            " AND Ins_cins = '" & insumoPl &
                                                            "' AND Mes_cins = " & FormatarDataBD(CDate(strMesDestino), False)
                                                        repFEstoque.ExecuteSql(strAux, Nothing, CommandTypeEnum.adCmdText, 0)
                                                    End If
                                                End If

                                                ' Creates or updates the destination ItemProcSI for
                                                ' the key. Type 1 passes 0 and the ratio of
                                                ' ValorSIPorc to QtdeValorSI; type 2 passes 1 and 0.
                                                resultado = Obras.MobileIntegration.Utilitarios.UAUObras.CriarItemProcSi(empresa,
                                                                         strObra,
                                                                         numProc,
                                                                         strInsumoProc,
                                                                         itemPl,
                                                                         contratoPl,
                                                                         prodPl,
                                                                         compPl,
                                                                         insumoPl,
                                                                         strMesDestino,
                                                                         IIf(bytG1G2Mes = 1, 0, 1),
                                                                         IIf(bytG1G2Mes = 2, 0, Dec(valorSIPorc) / Dec(qtdeValorSIMes)),
                                                                         bytG1G2Mes,
                                                                         usuario,
                                                                         False,
                                                                         0,
                                                                         0,
                                                                         "",
                                                                         True,
                                                                         "",
                                                                         False,
                                                                         True
                                                                         )
                                                If Not resultado.Sucesso Then
                                                    Return resultado
                                                End If

                                                ' Moves the process links of the key from the DTO's
                                                ' month (strPlMes, the text of PlMes_itsi) to
                                                ' strMesDestino.
                                                UAUAlmox.AlterarMesProcVinc(empresa, strObra, numProc, strInsumoProc, itemPl, contratoPl, prodPl,
                                                compPl, insumoPl, strPlMes, strMesDestino)

                                                'VErifica qtdex_pls
                                                strAux = " select " & Str(qtdeFormatada) & " as Tot1, " & Choose(bytG1G2, "Preco_ItSi", "Qtde_ItSi") & " as Tot2 from  ItemProcSi " &
                                                         " WHERE Empresa_ItSi = " & empresa &
                                                        "    AND Obra_ItSi = '" & strObra.Replace("'", "''") & "'" &
                                                         "    AND InsumoProc_ItSi = '" & strInsumoProc.Replace("'", "''") & "'" &
                                                        "    AND Item_ItSi = '" & itemPl & "'" &
                                                        "    AND InsumoPl_ItSi = '" & insumoPl & "'" &
                                                        "    AND Comp_ItSi = '" & compPl & "'" &
                                                        "    AND PlMes_ItSi = " & FormatarDataBD(CDate(strMesDestino), False) &
                                                        "    AND Prod_ItSi = " & prodPl &
                                                        "    AND Contrato_ItSi = " & contratoPl &
                                                        "    AND NumProc_ItSi = " & numProc
                                                ' Tot1 is the amount just placed. Tot2 is the
                                                ' destination ItemProcSI's Preco_ItSi for process
                                                ' type 1 or its Qtde_ItSi for type 2. Both are 0
                                                ' when the row is missing, and the message
                                                ' VerificarValorServico returns becomes the failure
                                                ' text.
                                                Dim rsServicos As Recordset = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)

                                                If Not Obras.MobileIntegration.Utilitarios.UAUObras.VerificarValorServico(empresa, strObra, itemPl, contratoPl, prodPl, compPl, strMesDestino, If(rsServicos.EOF, 0, rsServicos.Fields("Tot1").Value),
                                                                    If(rsServicos.EOF, 0, rsServicos.Fields("Tot2").Value), 0, 0, strMensagem, 0, False) Then
                                                    resultado.Sucesso = False
                                                    resultado.AddMensagem(strMensagem)
                                                    Return resultado
                                                End If

                                                ' Adds the amount to the approved SI of the
                                                ' destination month.
                                                UAUAlmox.AtualizaSIAprovada(empresa, strObra, numProc, strMesDestino, strInsumoProc, insumoPl, compPl, prodPl, contratoPl, Dec(qtdeFormatada), itemPl, bytG1G2Mes, "+", usuario)

                                                blnAtualizouItemProcSI = True

                                                ' Amount counted as moved: dResultadoCusto times the
                                                ' share, rounded, plus the type 2 rounding
                                                ' remainder. It lowers the remaining need.
                                                qtdeAntecipada = Dec(Dec(Format(Dec(dResultadoCusto) * Dec(perGeralCusto), FormatoCasas)) + Dec(valDiferencaAjuste))

                                                qtdeDiferenca2 = Dec(qtdeDiferenca2) - Dec(qtdeAntecipada)

                                                ' Tells the next pass that qtdeDiferenca2 already
                                                ' holds the remaining need, both for the shortfall
                                                ' check after its row walk and for its need
                                                ' computation.
                                                blnValDifCusto = True

                                                Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(empresa, strObra, "", compPl, itemPl, strMesDestino, contratoPl, prodPl, usuario, False)

                                                ' Lowers the DTO's remainder, so the spreading step
                                                ' below uses only what this DTO has left.
                                                mesDestinoItem.ValorSIPorcOriginal = mesDestinoItem.ValorSIPorcOriginal - qtdeFormatada

                                                ' A need of exactly zero ends the search and skips
                                                ' pass 3. Otherwise the remaining need becomes
                                                ' dResultadoCusto, and the next origin row is taken.
                                                If qtdeDiferenca2 = 0 Then
                                                    blnPossuiFaltamSomar = False
                                                    Exit For
                                                End If

                                                dResultadoCusto = Dec(qtdeDiferenca2)
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        resultado.Sucesso = False
                                        Return resultado
                                    End If

                                End If
                            Loop

                            'Efetuar abatimento para os meses porterior e passado
                            If Dec(qtdeGeralAAplicCusto) <> Dec(qtdeDifSaida) Then
                                ' When the total taken from origins differs from the total placed,
                                ' the difference is spread over DTOs that still have a remainder.
                                ' Each gets its share, ValorSIPorc over TotalQtdeValorSIMes, until
                                ' nothing is left. For example, a difference of 0.50 and a first
                                ' DTO with share 0.4 place 0.20 there and carry 0.30 to the next.
                                dResultadoCusto = Dec(Dec(qtdeGeralAAplicCusto) - Dec(qtdeDifSaida))
                                qtdeGeralAAplicCusto = Dec(dResultadoCusto)
                                qtdeDifSaida = Dec(0)

                                contAntecipMes = lstMesDestino.Count - 1

                                For contPerCusto = 0 To contAntecipMes
                                    If lstMesDestino(contPerCusto).ValorSIPorcOriginal > 0 Then
                                        qtdeConverti = Dec(0)
                                        If (lstMesDestino(contPerCusto).G1G2_ins = 1) Then
                                            resultado = UAUAlmox.QtdeConvertida(lstMesDestino(contPerCusto).UnidProc_item, lstMesDestino(contPerCusto).Unid_ins, dResultadoCusto, True, qtdeConverti, qtdeCasasDecimais, True)
                                            If resultado.Sucesso = False Then
                                                Return resultado
                                            End If
                                        Else
                                            qtdeConverti = Dec(dResultadoCusto)
                                        End If
                                        perGeralCusto = Dec(0)
                                        perGeralCusto = Dec(Format(Dec(Dec(lstMesDestino(contPerCusto).ValorSIPorc) / Dec(lstMesDestino(contPerCusto).TotalQtdeValorSIMes)), ""))

                                        qtdeDifSaida = Dec(qtdeDifSaida) + Dec(qtdeConverti) * Dec(perGeralCusto)
                                        qtdeFormatada = Dec(Format(Dec(qtdeConverti) * Dec(perGeralCusto), FormatoCasas))

                                        UAUObras.AnteciparSiPend(empresa, strObra,
                                                                lstMesDestino(contPerCusto).InsumoPl_itsi, lstMesDestino(contPerCusto).Comp_itsi,
                                                                lstMesDestino(contPerCusto).Item_itsi, CInt(lstMesDestino(contPerCusto).Contrato_itsi), CInt(lstMesDestino(contPerCusto).Prod_itsi),
                                                                "", strMesDestino, Dec(qtdeFormatada), lstMesDestino(contPerCusto).G1G2_ins, usuario,
                                                                False, False, False, 1, 1)

                                        ' With bytTela 1, a negative amount is added to the DTO's
                                        ' own month and any other amount to strMesDestino; other
                                        ' screens use the DTO's month.
                                        UAUAlmox.AtualizaSIAprovada(empresa, strObra, numProc, IIf(bytTela = 1, IIf(qtdeFormatada < 0, lstMesDestino(contPerCusto).PlMes_itsi, strMesDestino), lstMesDestino(contPerCusto).PlMes_itsi), strInsumoProc, lstMesDestino(contPerCusto).InsumoPl_itsi,
                                                      lstMesDestino(contPerCusto).Comp_itsi, CInt(lstMesDestino(contPerCusto).Prod_itsi),
                                                      CInt(lstMesDestino(contPerCusto).Contrato_itsi), Dec(qtdeFormatada), lstMesDestino(contPerCusto).Item_itsi,
                                                      lstMesDestino(contPerCusto).G1G2_ins, "+", usuario)
                                        blnAtualizouItemProcSI = True
                                        qtdeAntecipada = Dec(Format(Dec(dResultadoCusto) * Dec(perGeralCusto), FormatoCasas))

                                        ' The placed, rounded amount is subtracted; an exact zero
                                        ' ends the spreading.
                                        dResultadoCusto = dResultadoCusto - qtdeFormatada
                                        lstMesDestino(contPerCusto).ValorSIPorcOriginal = lstMesDestino(contPerCusto).ValorSIPorcOriginal - qtdeFormatada
                                        If dResultadoCusto = 0 Then
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            ' A need still above zero after formatting to the process's decimals
                            ' means this pass could not cover it; the message shows the need and
                            ' the last running balance.
                            If Dec(UAUObras.FormatarQtdeValor(qtdeDiferenca2, qtdeCasasDecimais)) > 0 Then
                                strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois para o processo é necessário a antecipação/prorrogação de um custo e o item do processo não possui este custo para antecipar/prorrogar para o mês " & strMesDestino & ".Verifique se foi aplicado este material para os meses anteriores/posteriores à " & strMesDestino & "." & vbCrLf &
                                    "Empresa: " & empresa & vbCrLf &
                                    "Obra: " & strObra & vbCrLf &
                                    "Processo: " & numProc & vbCrLf &
                                    "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                    "Custo à antecipar: " & qtdeDiferenca2 & vbCrLf &
                                    "Saldo para aplicação nos meses posterior à " & strMesDestino & ": " & dAcumCusto - dAcumDesembolso & vbCrLf
                                resultado.Sucesso = False
                                resultado.AddMensagem(strMensagem)
                                Return resultado
                            End If

                            ' Records whether the need was fully met, which lets pass 3 end
                            ' without the not-enough-cost failure.
                            If Dec(UAUObras.FormatarQtdeValor(qtdeDiferenca2, qtdeCasasDecimais)) = 0 Then
                                bitAchGraudif = True
                            Else
                                bitAchGraudif = False
                            End If
                        Else
                            ' No usable balance in this pass. Pass 2 restores the need saved
                            ' before the shortfall computation, so pass 3 computes the shortfall
                            ' again.
                            If contNecAplic = 2 Then
                                qtdeDiferenca2 = qtdeSIVerificar

                            ElseIf contNecAplic = 3 And bitAchGraudif = False Then
                                ' In pass 3, without an earlier full cover, the earlier months
                                ' lack enough cost, and the function fails.
                                strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois não existe custo suficiente para antecipar ou postecipar para o mês " & strMesDestino & "." & vbCrLf &
                                    "Empresa: " & empresa & vbCrLf &
                                    "Obra: " & strObra & vbCrLf &
                                    "Processo: " & numProc & vbCrLf &
                                    "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                    "Custo requisitado (antecipar/postecipar): " & qtdeDiferenca2
                                resultado.AddMensagem(strMensagem)
                                resultado.Sucesso = False
                                Return resultado
                            End If

                            ' For a single pointed SI, a need of one cent or less is treated as
                            ' met.
                            If blnApontSI AndAlso qtdeDiferenca2 <= 0.01 Then
                                bitAchGraudif = True
                                qtdeDiferenca2 = 0
                            End If
                        End If
                    End If

                Next

                ' Runs only on screen 1, after any SI change, and when the obra uses automatic
                ' month closing. DistribuirAcrescDesc and DistribuirParcelaExcluida then run for
                ' the process, and a failure of either is returned.
                If bytTela = 1 And blnAtualizouItemProcSI = True Then
                    If Obras.MobileIntegration.Utilitarios.UAUObras.FechamentoMesAutomaticoObra(empresa, strObra) Then
                        resultado = UAUObras.DistribuirAcrescDesc(empresa, strObra, numProc, usuario, "", -1, 0, 0, "", 0, False, 0)
                        If resultado.Sucesso = False Then
                            Return resultado
                        End If

                        resultado = objGerSiAprov.DistribuirParcelaExcluida(empresa, strObra, numProc, usuario, "", 0)
                        If resultado.Sucesso = False Then
                            Return resultado
                        End If
                    End If
                End If

                ' Called for the process after all passes, whether or not anything moved.
                UAUObras.EliminarItemProcSIZero(empresa, strObra, numProc, 1, False, "")

                If (TelaManutDataProrrogParcela = 0) Then
                    ' On DemaisTelas, any row returned here fails the application; the first row's
                    ' month, cost and disbursement go into the message.
                    rsMes = objGerProcessoPagamento.RetornarDiferencaCustoDesembolsoDataPgtoProcesso(empresa, strObra, numProc)
                    If rsMes.RecordCount > 0 Then
                        strMensagem = "Para a data de pagamento, o custo apropriado ficará divergente com a alteração: " & vbCrLf & vbCrLf
                        strMensagem &= "Nº Processo: " & numProc & vbCrLf
                        strMensagem &= "Mês PL: " & Format(CType(rsMes.Fields("Mes").Value, Date), "MM/yyyy") & vbCrLf
                        strMensagem &= "Total custo: " & Format(rsMes.Fields("valorCusto").Value, "##,##0.00") & vbCrLf
                        strMensagem &= "Total desembolso: " & Format(rsMes.Fields("valorDesembolso").Value, "##,##0.00") & vbCrLf & vbCrLf
                        strMensagem &= "Verifique o insumo " & strInsumoProc & " - " & strDescrInsumo & vbCrLf & vbCrLf
                        strMensagem &= "Obs.: Validação realizada devido ao processo estar parametrizado para apropriar custo por data de pagamento." & vbCrLf
                        resultado.AddMensagem(strMensagem)
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If

                ' Runs only while strMensagem is still empty: any ItemProcSI row of the process
                ' with a negative porc_itsi fails the application.
                If strMensagem = "" Then
                    strAux = "select * from itemprocsi where empresa_itsi = " & empresa & " and obra_itsi = '" & strObra.Replace("'", "''") & "' and numproc_itsi = " & numProc & " and porc_itsi < 0 "
                    rsCalculo = repFEstoque.LoadSqlRecordset(strAux, Nothing, CommandTypeEnum.adCmdStoredProc)
                    If Not rsCalculo.EOF Then
                        strMensagem = "Não será possivel realizar à aplicação do material abaixo, pois para o processo foram gerados valores de SI negativos." &
                                    "Empresa: " & empresa & vbCrLf &
                                    "Obra: " & strObra & vbCrLf &
                                    "Processo: " & numProc & vbCrLf &
                                    "Insumo: " & strInsumoProc & " " & strDescrInsumo & vbCrLf &
                                    "Custo à antecipar: " & qtdeDiferenca2
                        resultado.AddMensagem(strMensagem)
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If

                ' Set again because resultado may hold the result of a call that failed without
                ' ending the function.
                resultado.Sucesso = True
                Return resultado

            Catch ex As Exception

                ' Throw without an argument rethrows the same exception with its original stack
                ' trace.
                Throw
            End Try

        End Function
    End Class

End Namespace
