' Builds the SiSaida rows that record how stock leaving through Saida is applied against approval
' items in ItemProcSI, for one company, site and planning month. BuscarItensAplicados first calls
' EliminarItemProcQtdeZero to purge zero-quantity G1 approval items and the rows that depend on
' them. It can then clear the existing SiSaida rows tied to one Saida, reads the joined Saida,
' approval and process rows, and inserts one SiSaida per row, capping G2 values at the approved
' total. A final pass folds zero-priced G2 rows of each Saida into that Saida's priced rows.
' CalcularSIPorEstoqueAplicado separately works out a proportional total from process and approval
' quantities. Every SQL statement is built by concatenation, with text values passed through
' TextoSql, and is run through Repositorio.SiSaida.
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    Public Class ItemAplicacao

        ''' <summary>
        ''' Format mask with thousands grouping and exactly two decimals; G2 prices and every row
        ''' total pass through it and are parsed back into numbers, which rounds them to cents.
        ''' </summary>
        Dim strFormatar As String = "###,###,###,###,##0.00"

        ''' <summary>
        ''' Doubles each single quote so a value can sit inside a quoted SQL literal built by
        ''' concatenation, e.g. d'agua becomes d''agua.
        ''' </summary>
        Private Shared Function TextoSql(valor As String) As String
            Return Replace(valor, "'", "''")
        End Function

        ''' <summary>
        ''' Rebuilds SiSaida for strObra in month strMes. lngNumSaida &gt; 0 limits the work to the
        ''' processes and insumos of that Saida, and strInsumoPL together with strCompPl, strItemPl,
        ''' lngProdPL and lngContPL narrows it to one approval item. A decQtdAplic above 0 replaces
        ''' the stocked quantity in every calculation. blnCancelarAc comes back True once any row is
        ''' read, and strMens is left untouched.
        ''' </summary>
        Public Sub BuscarItensAplicados(lngEmpresa As Long, strObra As String, strMes As String, Optional ByRef strMens As String = "", Optional ByRef blnCancelarAc As Boolean = False, Optional ByVal lngNumSaida As Long = 0, Optional ByVal strInsumoPL As String = "", Optional strCompPl As String = "", Optional strItemPl As String = "", Optional lngProdPL As Integer = 0, Optional lngContPL As Integer = 0, Optional decQtdAplic As Decimal = 0, Optional ByVal blnRegerarSISaidaPorSaida As Boolean = False)

            Try

                Dim sisaida As New Repositorio.SiSaida
                Dim rs As UAUADODB.Recordset
                Dim strSql As String
                Dim strSqlDelete As String = ""
                Dim decQtdeTotal As Decimal
                Dim decPercAplic As Decimal
                Dim dblPrecoRef As Double
                Dim decPrecoItemPL As Decimal
                Dim decPrecoUnitario As Decimal
                Dim strUnidadeBase As String
                Dim lngQtdItens As Integer
                Dim i As Integer
                Dim strSaidaItem As String
                Dim strProcProc As String = ""
                Dim decPrecoComDiferenca As Decimal
                Dim gerenciadorSaida As New UAU.Comp.GerSaida
                Dim rsSaida As UAUADODB.Recordset
                Dim decQtdeSaida As Decimal
                Dim strInsumoProc As String
                Dim decDifIns As Decimal
                Dim decTotalProc As Decimal
                Dim rsSiSaida As New UAUADODB.Recordset
                Dim decPerc As Decimal
                Dim dblTotal As Double
                Dim decSaidaInsumoPL As Decimal

                ' Runs first so approval items with a zero G1 quantity, and the SiSaida and
                ' ProcVinc rows linked to them, are gone before any query below can pick them up.
                EliminarItemProcQtdeZero(lngEmpresa, strObra)

                strInsumoProc = ""

                ' This runs only when a Saida is given without a specific approval insumo. The
                ' SiSaida rows in the month for that Saida's process and insumo pairs are deleted
                ' so the loop can insert them again. With blnRegerarSISaidaPorSaida the delete is
                ' limited to rows of that same Saida; otherwise rows of other Saidas sharing those
                ' pairs are removed too.
                If lngNumSaida > 0 And strInsumoPL = "" Then
                    ' Subquery giving the distinct process, insumo and unit triples of the Saida;
                    ' it is reused as a join filter for both the delete and the main select.
                    strInsumoProc = "SELECT DISTINCT NumProc_sai AS Processo, Ins_sai AS Insumo, CodUn_Sai AS Unidade " & _
                                                                " FROM Saida" & _
                                                               " WHERE Empresa_sai = " & lngEmpresa & _
                                                                 " AND Obra_sai = '" & TextoSql(strObra) & "'" & _
                                                                 " AND NumSai_sai = " & lngNumSaida
                    strSqlDelete = "DELETE FROM SiSaida FROM SiSaida " &
                                                       "INNER JOIN (" & strInsumoProc & ") AS Saida ON NumProc_sisai = Processo " &
                                                                                                "AND InsumoProc_sisai = Insumo" &
                                                     " WHERE Empresa_sisai = " & lngEmpresa &
                                                       " AND Obra_sisai = '" & TextoSql(strObra) & "'" &
                                                       " AND PLMes_sisai = " & UAU.Comp.MetodosGerais.FormatarDataBD(strMes, False) & " " &
                                                       IIf(blnRegerarSISaidaPorSaida, " AND NumSai_sisai = " & lngNumSaida, "")

                    sisaida.ExecuteSql(strSqlDelete)
                End If

                ' subtotal_item2 is the process item's value per unit (subTotal_item /
                ' QtdeProc_Item), and QtdeEst is the Saida quantity summed within each group.
                strSql = " SELECT ItemProcSI.InsumoProc_itsi" & _
                                ", ItemProcSI.Comp_itsi" & _
                                ", ItemProcSI.Item_itsi" & _
                                ", ItemProcSI.Prod_itsi" & _
                                ", Insumos.G1G2_ins" & _
                                ", Insumos.Tipo_ins" & _
                                ", ItemProcSI.InsumoPL_itsi" & _
                                ", ItemProcSI.PLMes_itsi" & _
                                ", ItemProcSI.Preco_itsi" & _
                                ", ItemProcSI.NumProc_itsi" & _
                                ", ItemProcSI.Obra_itsi" & _
                                ", ItemProcSI.Contrato_itsi" & _
                                ", ItemProcSI.Qtde_itsi" & _
                                ", (ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi) AS Total" & _
                                ", Porc_itsi, SUM(Saida.Qtde_sai) as QtdeEst " & _
                                ", NumSai_sai" &
                                ", Insumos.Unid_ins" & _
                                ", Itens_Proc.ValDiferenca_item" & _
                                ", Itens_Proc.ValUnitProc_item" & _
                                ", Itens_Proc.UnidProc_item" &
                                ", Itens_Proc.subTotal_item" &
                                ", Itens_Proc.QtdeProc_Item" &
                                ", (Itens_Proc.subTotal_item / Itens_Proc.QtdeProc_Item ) subtotal_item2" &
                                ", SUM(COALESCE(ValDiferenca_ireq,0)) AS  ValDiferenca_ireq "

                strSql = strSql & " FROM ItemProcSI" &
                          " INNER JOIN Saida ON Empresa_itsi = Empresa_sai" &
                          " AND Obra_itsi = Obra_sai" &
                          " AND InsumoProc_itsi = Ins_sai" &
                          " AND NumProc_itsi = NumProc_sai" & Relacionamentos.RetornarJOIN(ENUM_TABJOINS.Saida_Com_ItensRequisicoes) & " AND MesPL_ireq = PLMes_itsi" & Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos)

                ' Process item columns supply the unit value and the ValDiferenca_item that the
                ' loop uses to compute each row's value.
                strSql = strSql & " LEFT JOIN Itens_Proc WITH(NOLOCK) " &
                                  "        ON Itens_Proc.NumProc_Item    = ItemProcSI.NumProc_itsi " &
                                  "       AND Itens_Proc.CodInsProc_Item = ItemProcSI.InsumoProc_itsi " &
                                  "       AND Itens_Proc.Empresa_item    = ItemProcSI.Empresa_itsi " &
                                  "       AND Itens_Proc.ObraProc_Item   = ItemProcSI.Obra_itsi "

                ' When a Saida was given, this join keeps only approval rows whose process and
                ' insumo appear in that Saida.
                If Trim(strInsumoProc) <> "" Then
                    strSql = strSql & " INNER JOIN (" & strInsumoProc & ") AS SaidaTmp ON NumProc_itsi = Processo" &
                                                                          " AND InsumoProc_itsi = Insumo"
                End If
                ' ControlaEst_sai = 1 keeps only Saida rows flagged for stock control, and
                ' MesPL_ireq ties the requisition rows to the month being built.
                strSql = strSql & " WHERE Empresa_sai = " & lngEmpresa &
                                " AND MesPL_ireq = " & UAU.Comp.MetodosGerais.FormatarDataBD(strMes, False) &
                                " AND Obra_sai = '" & TextoSql(strObra) &
                                "' AND ControlaEst_sai = 1 "

                If strInsumoPL <> "" Then
                    strSql = strSql & " AND Prod_itsi = " & lngProdPL & _
                                      " AND Contrato_itsi = " & lngContPL & _
                                      " AND Item_itsi = '" & TextoSql(strItemPl) & "'" & _
                                      " AND Comp_itsi = '" & TextoSql(strCompPl) & "'" & _
                                      " AND InsumoPL_itsi = '" & TextoSql(strInsumoPL) & "'"
                End If

                ' The Saida number filter applies only when an approval insumo is given or
                ' regeneration per Saida was asked for. Otherwise the SaidaTmp join alone
                ' restricts rows to the Saida's process and insumo pairs, so rows of other Saidas
                ' for those pairs are read and reinserted as well.
                If lngNumSaida > 0 And (strInsumoPL <> "" Or blnRegerarSISaidaPorSaida) Then
                    strSql = strSql & " AND NumSai_sai = " & lngNumSaida
                End If

                ' Grouping by every non-aggregated column, NumSai_sai included, yields one row per
                ' approval item per Saida, with QtdeEst and ValDiferenca_ireq summed inside it.
                strSql = strSql & " GROUP BY ItemProcSI.InsumoProc_itsi" & _
                                         ", ItemProcSI.Comp_itsi" & _
                                         ", ItemProcSI.Item_itsi" & _
                                         ", ItemProcSI.Prod_itsi" & _
                                         ", ItemProcSI.InsumoPL_itsi" & _
                                         ", ItemProcSI.PLMes_itsi" & _
                                         ", ItemProcSI.NumProc_itsi" & _
                                         ", ItemProcSI.Obra_itsi" & _
                                         ", Insumos.G1G2_ins" & _
                                         ", ItemProcSI.Contrato_itsi" & _
                                         ", Insumos.Tipo_ins" & _
                                         ", Porc_itsi, Qtde_itsi" & _
                                         ", Preco_itsi" & _
                                         ", Empresa_sai" & _
                                         ", Obra_sai" & _
                                         ", NumProc_sai" & _
                                         ", Ins_sai" & _
                                         ", NumSai_sai" & _
                                         ", Insumos.Unid_ins" & _
                                         ", Itens_Proc.ValDiferenca_item" & _
                                         ", Itens_Proc.ValUnitProc_item" & _
                                         ", Itens_Proc.UnidProc_item" &
                                         ", Itens_Proc.subTotal_item" &
                                         ", Itens_Proc.QtdeProc_Item"

                strSql = strSql & " ORDER BY ItemProcSI.NumProc_itsi" & _
                                           ", ItemProcSI.InsumoProc_itsi" & _
                                           ", ItemProcSI.Comp_itsi" &
                                           ", ItemProcSI.Item_itsi" & _
                                           ", ItemProcSI.Prod_itsi" & _
                                           ", ItemProcSI.InsumoPL_itsi" & _
                                           ", ItemProcSI.PLMes_itsi" & _
                                           ", ItemProcSI.Obra_itsi" & _
                                           ", ItemProcSI.Contrato_itsi"

                rs = sisaida.LoadSqlRecordset(strSql)

                ' Resets the GerSaida adjustment list before the new rows are built.
                gerenciadorSaida.limparListaSiSaidaParaAjuste()

                ' Each row becomes exactly one SiSaida insert. decTotalProc starts as the process
                ' unit value times decQtdAplic, or times QtdeEst when decQtdAplic is 0. For
                ' example, a subtotal of 500 over a quantity of 100 gives 5 per unit, and 12 units
                ' stocked give 60.
                While Not rs.EOF

                'Montar SISaida para aplicar tirando a diferença de preço
                decTotalProc = rs.Fields("SubTotal_item2").Value * IIf(decQtdAplic > 0, decQtdAplic, UAU.Comp.MetodosGerais.Dec(rs.Fields("QtdeEst").Value))

                ' For G2 insumos, ValDiferenca_Item is spread in proportion to this row's share of
                ' SubTotal_Item. With a difference of 10, a subtotal of 500 and decTotalProc of
                ' 60, the share is 0.12, which adds 1.2 and gives 61.2.
                If rs.Fields("G1G2_ins").Value = 2 Then

                    decDifIns = UAU.Comp.MetodosGerais.Dbl(rs.Fields("ValDiferenca_Item").Value) * UAU.Comp.MetodosGerais.Dec((decTotalProc * 100) / UAU.Comp.MetodosGerais.Dbl(rs.Fields("SubTotal_Item").Value) / 100)

                    decTotalProc = decTotalProc + decDifIns

                    ' Sums Preco_itsi over the matching approval rows. For G2 this sum serves as
                    ' the approved money total that SiSaida applications may reach.
                    strSql = "SELECT SUM(Preco_itsi) AS TotalSI " &
                                   " FROM ItemProcSI " &
                                   " WHERE ItemProcSI.Contrato_itsi = " & rs.Fields("Contrato_itsi").Value &
                                    "   AND ItemProcSI.Comp_itsi = '" & TextoSql(Convert.ToString(rs.Fields("Comp_itsi").Value)) & "'" &
                                    "   AND ItemProcSI.InsumoPL_itsi = '" & TextoSql(Convert.ToString(rs.Fields("InsumoPL_itsi").Value)) & "'" &
                                    "   AND ItemProcSI.InsumoProc_itsi = '" & TextoSql(Convert.ToString(rs.Fields("InsumoProc_itsi").Value)) & "'" &
                                    "   AND ItemProcSI.Item_itsi = '" & TextoSql(Convert.ToString(rs.Fields("Item_itsi").Value)) & "'" &
                                    "   AND ItemProcSI.Prod_itsi = " & rs.Fields("Prod_itsi").Value &
                                    "   AND ItemProcSI.Empresa_itsi = " & lngEmpresa &
                                    "   AND ItemProcSI.Obra_itsi    = '" & TextoSql(strObra) & "'" &
                                    "   AND ItemProcSI.NumProc_itsi = " & rs.Fields("NumProc_itsi").Value

                    rsSiSaida = sisaida.LoadSqlRecordset(strSql)

                    If Not rsSiSaida.EOF Then
                        dblTotal = rsSiSaida.Fields("TotalSI").Value
                        ' The inner query totals Total_sisai plus ValDiferenca_sisai per month.
                        ' Negative differences are rounded normally, while positive ones are
                        ' truncated to two decimals (ROUND with a nonzero third argument
                        ' truncates). The months are then summed, and COALESCE yields 0 when
                        ' nothing has been applied yet.
                        strSql =  _
                                "SELECT COALESCE(SUM(TotalAplic),0) AS TotalAplic " & _
                                  "  FROM(SELECT SUM(COALESCE(Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END AS TotalAplic " & _
                                        "FROM SiSaida " & _
                                        "   INNER JOIN SAIDA " & _
                                        "       ON SAIDA.Empresa_sai = SISAIDA.Empresa_sisai " & _
                                        "      AND SAIDA.Obra_sai = SISAIDA.Obra_sisai " & _
                                        "      AND SAIDA.NumSai_sai = SISAIDA.NumSai_sisai " & _
                                        "   WHERE Empresa_sisai = " & lngEmpresa & _
                                        "     AND Obra_sisai   = '" & TextoSql(strObra) & "'" & _
                                        "     AND SiSaida.InsumoProc_sisai  = '" & TextoSql(Convert.ToString(rs.Fields("InsumoProc_itsi").Value)) & "'" & vbNewLine & _
                                        "     AND SiSaida.Item_sisai = '" & TextoSql(Convert.ToString(rs.Fields("Item_itsi").Value)) & "'" & vbNewLine & _
                                        "     AND sisaida.Prod_sisai = " & rs.Fields("Prod_itsi").Value & vbNewLine & _
                                        "     AND sisaida.Contrato_sisai = " & rs.Fields("Contrato_itsi").Value & vbNewLine & _
                                        "     AND sisaida.Comp_sisai = '" & TextoSql(Convert.ToString(rs.Fields("Comp_itsi").Value)) & "'" & vbNewLine & _
                                        "     AND sisaida.InsumoPL_sisai = '" & TextoSql(Convert.ToString(rs.Fields("InsumoPL_itsi").Value)) & "'" & vbNewLine & _
                                        "     AND sisaida.NumProc_sisai = " & rs.Fields("NumProc_itsi").Value & _
                                        " GROUP BY PLMes_sisai" & _
                                        " ) AS TABELA "
                        rsSiSaida = sisaida.LoadSqlRecordset(strSql)
                        If Not rsSiSaida.EOF Then

                            ' Caps the application at what remains of the approved total. With 60
                            ' applied, 100 approved and a decTotalProc of 45, the sum exceeds the
                            ' total, so decTotalProc becomes 45 + (100 - 105) = 40. A remainder of
                            ' exactly 0.01 is also absorbed, so 39.99 becomes 40 instead of
                            ' leaving a cent behind.
                            If (UAU.Comp.MetodosGerais.Dbl(rsSiSaida.Fields("TotalAplic").Value) + decTotalProc) > dblTotal Or
                       Math.Round(dblTotal - (UAU.Comp.MetodosGerais.Dbl(rsSiSaida.Fields("TotalAplic").Value) + decTotalProc), 2) = 0.01 Then
                                decTotalProc = UAU.Comp.MetodosGerais.Dec(decTotalProc + (dblTotal - (UAU.Comp.MetodosGerais.Dbl(rsSiSaida.Fields("TotalAplic").Value) + decTotalProc)))
                            End If
                        End If
                    End If
                End If

                ' G1 rows store a quantity at the approval price with no difference. With an
                ' approval insumo given, the value is divided by Preco_itsi, so 60 at a price of 5
                ' gives 12 units. Without one, decTotalProc itself is stored as the quantity.
                If rs.Fields("G1G2_ins").Value = 1 Then

                    If strInsumoPL <> "" Then
                        decQtdeTotal = decTotalProc / UAU.Comp.MetodosGerais.Dec(rs.Fields("Preco_itsi").Value)
                    Else
                        decQtdeTotal = decTotalProc
                    End If

                    decPrecoItemPL = UAU.Comp.MetodosGerais.Dec(rs.Fields("Preco_itsi").Value) 'Preço de aprovação
                    decPrecoComDiferenca = 0
                Else
                    ' G2 rows are stored as quantity 1 at the value rounded to two decimals, and
                    ' the rounding leftover is kept as the difference. For example, 61.237 gives a
                    ' price of 61.24 and a difference of -0.003.
                    decPrecoItemPL = UAU.Comp.MetodosGerais.Dec(FormatNumber(decTotalProc, 2))
                    decPrecoComDiferenca = decTotalProc - decPrecoItemPL
                    decQtdeTotal = 1

                    ' Totals the differences already stored for this process and insumo across
                    ' every Saida and month of the site.
                    strSql = "SELECT SUM(ValDiferenca_sisai) AS TotalSiSaida" & _
                          " FROM SiSaida" & _
                          " WHERE Empresa_sisai = " & lngEmpresa & _
                           " AND NumProc_sisai = " & rs.Fields("NumProc_itsi").Value & _
                           " AND InsumoProc_sisai = '" & TextoSql(Convert.ToString(rs.Fields("InsumoProc_itsi").Value)) & "'" & _
                           " AND Obra_sisai = '" & TextoSql(strObra) & "'"
                    rsSiSaida = sisaida.LoadSqlRecordset(strSql)

                    ' When the stored differences plus the new one come to exactly one cent either
                    ' way, the new row takes the whole accumulated amount. For example, a stored
                    ' 0.007 plus a new 0.003 makes the new row's difference 0.01.
                    If Math.Abs(UAU.Comp.MetodosGerais.Dec(rsSiSaida.Fields("TotalSiSaida").Value) + decPrecoComDiferenca) = 0.01 Then
                        decPrecoComDiferenca = UAU.Comp.MetodosGerais.Dec(rsSiSaida.Fields("TotalSiSaida").Value) + decPrecoComDiferenca
                    End If

                End If

                ' One SiSaida row is inserted per exit/approval-item row, with the quantity,
                ' price and difference computed above for that row.

                    strSaidaItem = rs.Fields("InsumoProc_itsi").Value

                    If strProcProc <> "" Then
                        lngQtdItens = UBound(Split(strProcProc, ",")) - 1
                        For i = 0 To lngQtdItens
                            If strSaidaItem = Split(strProcProc, ",")(i) Then
                                Exit For
                            End If
                        Next
                    End If

                    strProcProc = strProcProc & strSaidaItem & ","

                    ' Reports back to the caller, through the ByRef argument, that at least one
                    ' row was read.
                    blnCancelarAc = True


                    ' Works as a 0/1 multiplier. QtdeSaida_sisai gets QtdeEst only when a specific
                    ' approval insumo was requested; otherwise it gets 0, unless decQtdAplic is
                    ' set.
                    decSaidaInsumoPL = 0
                    If strInsumoPL <> "" Then

                        decSaidaInsumoPL = 1
                    End If


                    ' Str writes QtdeSaida with a period as the decimal separator whatever the
                    ' culture. Total is quantity times price passed through strFormatar, so 12 ×
                    ' 5.1234 = 61.4808 is stored as 61.48; G2 prices are rounded the same way,
                    ' while G1 prices are kept as read.
                    Dim objSiSaidaInfo As New Repositorio.SiSaidaInfo With {
                        .Empresa_sisai = lngEmpresa,
                        .Obra_sisai = strObra,
                        .NumSai_sisai = rs.Fields("NumSai_sai").Value,
                        .NumProc_sisai = rs.Fields("NumProc_itsi").Value,
                        .InsumoProc_sisai = rs.Fields("InsumoProc_itsi").Value,
                        .Item_sisai = rs.Fields("Item_itsi").Value,
                        .Prod_sisai = rs.Fields("Prod_itsi").Value,
                        .Contrato_sisai = rs.Fields("Contrato_itsi").Value,
                        .Comp_sisai = rs.Fields("Comp_itsi").Value,
                        .PLMes_sisai = rs.Fields("PLMes_itsi").Value,
                        .InsumoPL_sisai = rs.Fields("InsumoPL_itsi").Value,
                        .QtdeSaida_sisai = Str(IIf(decQtdAplic > 0, decQtdAplic, rs.Fields("QtdeEst").Value * decSaidaInsumoPL)),
                        .Preco_sisai = IIf(rs.Fields("G1G2_ins").Value <> 1, UAU.Comp.MetodosGerais.Dbl(Format(decPrecoItemPL, strFormatar)), decPrecoItemPL), 'PREÇO DA APROVAÇÃO
                        .Qtde_sisai = decQtdeTotal,
                        .Total_sisai = UAU.Comp.MetodosGerais.Dec(Format(decQtdeTotal * decPrecoItemPL, strFormatar)),
                        .ValDiferenca_sisai = decPrecoComDiferenca
                    }

                    sisaida.Insert(objSiSaidaInfo)
                    rs.MoveNext()
                End While

                ' Once all rows are inserted, this finds, for each Saida in the month, the summed
                ' QtdeSaida of zero-priced SiSaida rows whose approval insumo is G2; that quantity
                ' is redistributed below.
                strSql = "SELECT NumSai_sisai, SUM(QtdeSaida_sisai) AS QtdeSai" & _
                             " FROM SiSaida" & _
                            " INNER JOIN Insumos ON Empresa_ins = Empresa_sisai" & _
                                " AND Obra_ins = Obra_sisai" & _
                                " AND Cod_ins = InsumoPL_sisai" & _
                            " WHERE Empresa_sisai = " & lngEmpresa & _
                               " AND PLMes_sisai = " & UAU.Comp.MetodosGerais.FormatarDataBD(strMes, False) & _
                               " AND Obra_sisai = '" & TextoSql(strObra) & "'" & _
                               " AND Preco_sisai = 0" & _
                               " AND G1G2_ins = 2" & _
                         " GROUP BY NumSai_sisai ORDER BY NumSai_sisai"

                rs = sisaida.LoadSqlRecordset(strSql)

                While Not rs.EOF

                    ' Reads the Saida's quantity and unit price; only the first row returned is
                    ' used.
                    strSql = "SELECT Qtde_sai, ValPrecoUnit_sai FROM Saida" & _
                             " WHERE Empresa_sai = " & lngEmpresa & _
                              " AND NumSai_sai = " & rs.Fields("NumSai_sisai").Value
                    rsSaida = sisaida.LoadSqlRecordset(strSql)

                    If Not rsSaida.EOF Then
                        ' Folds the zero-priced quantity into each priced row in proportion to its
                        ' share of Qtde_sai, then reprices the row at ValPrecoUnit_sai. SQL Server
                        ' evaluates every SET expression on the old values, so Preco repeats the
                        ' quantity formula instead of reading the updated column. For example, 10
                        ' zero-priced units, a Qtde_sai of 50 and a row quantity of 20 give 20 +
                        ' 10 × 20 / 50 = 24, and a price of 24 × 3 = 72.
                        strSql = "UPDATE SiSaida" & _
                                    " SET QtdeSaida_sisai = QtdeSaida_sisai + (" & Str(UAU.Comp.MetodosGerais.Dec(rs.Fields("QtdeSai").Value)) & _
                                                                             " * (QtdeSaida_sisai / " & Str(UAU.Comp.MetodosGerais.Dec(rsSaida.Fields("Qtde_sai").Value)) & ")), " & _
                                        "Preco_sisai = (QtdeSaida_sisai + (" & Str(UAU.Comp.MetodosGerais.Dec(rs.Fields("QtdeSai").Value)) & _
                                                                         " * (QtdeSaida_sisai / " & Str(UAU.Comp.MetodosGerais.Dec(rsSaida.Fields("Qtde_sai").Value)) & "))" & _
                                                                         ") * " & Str(UAU.Comp.MetodosGerais.Dec(rsSaida.Fields("ValPrecoUnit_sai").Value)) & _
                                  " FROM SiSaida" & _
                                 " WHERE Empresa_sisai = " & lngEmpresa & _
                                  " AND NumSai_sisai = " & rs.Fields("NumSai_sisai").Value & _
                                  " AND Preco_sisai > 0"

                        sisaida.ExecuteSql(strSql)

                        ' The zero-priced rows are deleted only after their quantity has been
                        ' moved into the priced rows by the update above.
                        strSql = "DELETE FROM SiSaida" & _
                                 " WHERE Empresa_sisai = " & lngEmpresa & _
                                  " AND NumSai_sisai = " & rs.Fields("NumSai_sisai").Value & _
                                  " AND Preco_sisai = 0"

                        sisaida.ExecuteSql(strSql)

                        ' Trims every price of the Saida to two decimals after the proportional
                        ' repricing; this update, like the two statements before it, is scoped by
                        ' company and Saida number.
                        strSql = "UPDATE SiSaida" & _
                                    " SET Preco_sisai = CAST(Preco_sisai AS NUMERIC(18,2))" & _
                                 " FROM SiSaida" & _
                                 " WHERE Empresa_sisai = " & lngEmpresa & _
                                  " AND NumSai_sisai = " & rs.Fields("NumSai_sisai").Value

                        sisaida.ExecuteSql(strSql)
                    End If

                    rs.MoveNext()

                End While
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Removes, for the site, approval items of G1 insumos whose quantity is zero, together
        ''' with their dependent rows. ProcVinc and SiSaida go first because they are found through
        ''' a join to those ItemProcSI rows. Deleting ItemProcSI first would leave them unreachable.
        ''' </summary>
        Private Sub EliminarItemProcQtdeZero(intEmpresa As Integer, strObra As String)
            Try
                Dim siSaida = New Repositorio.SiSaida
                Dim strSql As String

                ' Shared WHERE clause for all three deletes; the cast to NUMERIC(18,6) means
                ' quantities that round to zero at six decimals also count as zero.
                Dim strSqlAux = " WHERE Empresa_itsi = " & intEmpresa & _
                                "   AND Obra_itsi = '" & TextoSql(strObra) & "'" & _
                                "   AND CAST(Qtde_itsi AS NUMERIC(18,6)) = 0" & _
                                "   AND G1G2_ins = 1"

                strSql = " DELETE FROM ProcVinc" & vbNewLine &
                         " FROM ProcVinc" & vbNewLine &
                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ProcVinc_Com_ItemProcSI) & vbNewLine &
                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos) & vbNewLine &
                         strSqlAux

                siSaida.ExecuteSql(strSql)

                strSql = " DELETE FROM SiSaida" & vbNewLine &
                         " FROM Sisaida" & vbNewLine &
                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.SiSaida_Com_ItemProcSi) & vbNewLine &
                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos) & vbNewLine &
                         strSqlAux

                siSaida.ExecuteSql(strSql)

                strSql = " DELETE FROM ItemProcSI" & vbNewLine &
                         " FROM ItemProcSI" &
                         Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos) & vbNewLine &
                         strSqlAux

                siSaida.ExecuteSql(strSql)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Returns the part of the approved amount that a stock quantity of a process item accounts
        ''' for. It works in quantities when tipoSiG1G2 is 1 and in money values otherwise. Process
        ''' item unit, price, quantity and difference come in as arguments, with unidProcItem acting
        ''' as the base unit.
        ''' </summary>
        Private Function CalcularSIPorEstoqueAplicado(empresa As Integer, obra As String, produto As Integer, contrato As Integer, itemPl As String, servicoPl As String, insumoPl As String, mesPl As Date, processo As Integer,
                                                 insumoProcesso As String, tipoSiG1G2 As Integer, quantidadeAprovSI As Decimal, precoAprovSi As Decimal, quantidadeEstoque As Decimal, unidadeInsPl As String, unidProcItem As String,
                                                 valDiferencaItem As Double, qtdeProcItem As Double, valUnitProcItem As Double, subTotalItem As Double) As Double

            Try
                Dim gerConverterUnidade As New UAU.Comp.GerConversaoUnid
                Dim strSql As String

                Dim unidadeBase = ""
                Dim valDifProcItemIns As Decimal = 0
                Dim valUnitarioProcItemIns As Decimal = 0
                Dim valUnitProcConvertidoPL As Decimal = 0
                Dim qtdeProcItemInsumoConvertidoBase As Decimal 'Qtde do insumo no processo convertido na unidade base (quando for G1a qtde do processo, quando for G2 qtde do processo x valor unit da negociação)
                Dim qtdeProIntemInsumoConvertidoBasePLMes As Decimal 'Qtde do processo no processo convertido na unidade base (quando for G1 ,quando for G2 qtde do processo)
                Dim qtdeTotalInsumoPL As Decimal 'Qtde total de quantidades aprovadas (quando for G1a qtde aprovada, quando for G2 qtde aprovada x valor unit aprovado)
                Dim qtdeMesInsumoPL As Decimal  'Qtde total de quantidades aprovadas no mês (quando for G1a qtde aprovada no mês, quando forG2 qtde aprovada no mês x valor unit aprovado)
                Dim qtdeTotalProcessoInsumoPL As Decimal 'Qtde total solicitada processos e SA no mês
                Dim percTotalProcessoInsumoPL As Decimal 'Percentual aprovado no mês dividido total apropriado insumo no mês
                Dim subTotalProcItemConvertidoUnidadeBase As Decimal 'Subtotal do processo convertido para unidade base
                Dim qtdeProcItemConvertido As Decimal 'Qtde do processo convertido para unid base
                Dim totalProcessoProporcional As Decimal 'Total da apropriação geral no mês do insumo de processo
                Dim qtdeProcItemInsumoConvertidoPL As Decimal
                Dim totalInsumoPLAbs As Decimal
                Dim dtProcInsumo As New UAUADODB.Recordset
                Dim rdosqlclienteentity As New DAL.SqlClientEntity

                unidadeBase = unidProcItem
                valDifProcItemIns = valDiferencaItem
                valUnitarioProcItemIns = valUnitProcItem

                If tipoSiG1G2 = 1 Then
                    qtdeProcItemInsumoConvertidoBase = qtdeProcItem
                Else
                    qtdeProcItemInsumoConvertidoBase = qtdeProcItem * valUnitProcItem 'Quando for G2 o valor total é utilizado para fazer os cálculos de proporção
                End If

                If tipoSiG1G2 = 1 Then
                    gerConverterUnidade.Converter(1, _
                                               valUnitarioProcItemIns, _
                                               valUnitProcConvertidoPL, _
                                               unidadeBase, _
                                               unidadeInsPl, _
                                               0, _
                                               False, _
                                               False)
                    ' When the conversion leaves the output at 0, the unconverted unit value is
                    ' used instead.
                    If valUnitProcConvertidoPL = 0 Then
                        valUnitProcConvertidoPL = valUnitarioProcItemIns
                    End If
                End If

                ' Loads every approval row for this process and process insumo in the month. The
                ' first loop totals all of them, and the second totals only those of insumoPl.
                strSql = "SELECT Unid_Ins, G1G2_ins, ItemProcSI.* " & _
                         " FROM ItemProcSI" & Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_Insumos) & _
                         " WHERE Empresa_itsi = " & empresa & _
                         "    AND Obra_itsi = '" & TextoSql(obra) & "'" & _
                         "    AND InsumoProc_itsi = '" & TextoSql(insumoProcesso) & "'" & _
                         "    AND PLMes_itsi = " & UAU.Comp.MetodosGerais.FormatarDataBD(mesPl, False) & _
                         "    AND NumProc_itsi = " & processo

                dtProcInsumo = rdosqlclienteentity.LoadSqlRecordset(strSql)

                While Not dtProcInsumo.EOF

                    ' G1 sums each row's quantity converted between its insumo unit and the base
                    ' unit. G2 sums Qtde × Preco, so its total is a money value.
                    If tipoSiG1G2 = 1 Then

                        gerConverterUnidade.Converter(0, _
                                                      dtProcInsumo.Fields("Qtde_itsi").Value, _
                                                      qtdeProcItemInsumoConvertidoPL, _
                                                      dtProcInsumo.Fields("Unid_Ins").Value, _
                                                      unidadeBase, _
                                                      0, _
                                                      True, _
                                                      False)

                        qtdeTotalProcessoInsumoPL = qtdeTotalProcessoInsumoPL + qtdeProcItemInsumoConvertidoPL
                    Else
                        qtdeTotalProcessoInsumoPL = qtdeTotalProcessoInsumoPL + UAU.Comp.MetodosGerais.Dec(UAU.Comp.MetodosGerais.Dec(dtProcInsumo.Fields("Qtde_itsi").Value) * UAU.Comp.MetodosGerais.Dec(dtProcInsumo.Fields("Preco_itsi").Value))
                    End If

                    dtProcInsumo.MoveNext()
                End While

                If tipoSiG1G2 = 1 Then
                    gerConverterUnidade.Converter(0, _
                                                  qtdeTotalProcessoInsumoPL, _
                                                  qtdeTotalProcessoInsumoPL, _
                                                  unidadeBase, _
                                                  unidadeInsPl, _
                                                  0, _
                                                  True, _
                                                  False)
                    ' A zero result from the conversion falls back to the summed total.
                    If qtdeProcItemInsumoConvertidoPL = 0 Then
                        qtdeProcItemInsumoConvertidoPL = qtdeTotalProcessoInsumoPL
                    End If
                Else
                    qtdeProcItemInsumoConvertidoPL = qtdeTotalProcessoInsumoPL
                End If

                ' Whatever the branches above chose, the divisor used in both calculations below
                ' ends up equal to qtdeTotalProcessoInsumoPL.
                qtdeProcItemInsumoConvertidoPL = qtdeTotalProcessoInsumoPL

                'Buscar qtde de liberação no mês
                qtdeMesInsumoPL = 0
                totalInsumoPLAbs = 0
                ' Filter narrows the same recordset to the rows of insumoPl. The second pass sums
                ' quantity (G1) or Qtde × Preco (G2) over those rows only, counting the current
                ' month and the earlier ones as they come from the query.
                dtProcInsumo.Filter = " InsumoPL_itsi = '" & TextoSql(insumoPl) & "'"
                While Not dtProcInsumo.EOF

                    'Mes atual + anteriores
                    If tipoSiG1G2 = 1 Then
                        qtdeMesInsumoPL = UAU.Comp.MetodosGerais.Dec(qtdeMesInsumoPL + UAU.Comp.MetodosGerais.Dec(dtProcInsumo.Fields("Qtde_itsi").Value))
                    Else
                        qtdeMesInsumoPL = UAU.Comp.MetodosGerais.Dec(qtdeMesInsumoPL + UAU.Comp.MetodosGerais.Dec(UAU.Comp.MetodosGerais.Dec(dtProcInsumo.Fields("Qtde_itsi").Value) * UAU.Comp.MetodosGerais.Dec(dtProcInsumo.Fields("Preco_itsi").Value)))
                    End If

                    dtProcInsumo.MoveNext()
                End While

                'Obter percentual proporcional da aprovapação em relação ao proc x insumo
                If tipoSiG1G2 = 1 Then
                    ' For G1 the percentage is the approved SI quantity over the approval insumo's
                    ' summed quantity, and it stays 0 when there is no such quantity.
                    If qtdeMesInsumoPL > 0 Then
                        'Percentual proporcional da qtde aprovação SI
                        percTotalProcessoInsumoPL = quantidadeAprovSI / qtdeMesInsumoPL 'Qtde sisaida aprovada
                    Else
                        percTotalProcessoInsumoPL = 0
                    End If

                    gerConverterUnidade.Converter(0, _
                                                  quantidadeEstoque, _
                                                  qtdeProcItemConvertido, _
                                                  unidadeBase, _
                                                  unidadeInsPl, _
                                                  0, _
                                                  True, _
                                                  False)
                    ' When the stock conversion yields 0, the raw stock quantity is used.
                    If qtdeProcItemConvertido = 0 Then
                        qtdeProcItemConvertido = quantidadeEstoque
                    End If

                    ' totalInsumoPLAbs is 0 here, so only the first term counts. An approved 30, a
                    ' process total of 60 and a converted stock of 10 give 30 / 60 × 10 = 5.
                    totalProcessoProporcional = ((quantidadeAprovSI / qtdeProcItemInsumoConvertidoPL) * qtdeProcItemConvertido) + ((totalInsumoPLAbs / qtdeProcItemInsumoConvertidoPL) * qtdeProcItemConvertido * percTotalProcessoInsumoPL)
                Else
                    ' For G2 the percentage compares approved value with the insumo's summed
                    ' value. For example, 2 approved at 50 is 100, and over a value of 200 that
                    ' gives 0.5.
                    If qtdeMesInsumoPL > 0 Then
                        'Percentual proporcional da qtde aprovação SI
                        percTotalProcessoInsumoPL = (quantidadeAprovSI * precoAprovSi) / qtdeMesInsumoPL 'Qtde sisaida aprovada
                    Else
                        percTotalProcessoInsumoPL = 0
                    End If

                    subTotalProcItemConvertidoUnidadeBase = quantidadeEstoque * valUnitarioProcItemIns

                    ' Approved value over the process total, times the stock's value at the
                    ' process unit price. With 100 approved, a process value of 400 and 4 units at
                    ' 25, that gives 100 / 400 × 100 = 25; the next line adds nothing while
                    ' totalInsumoPLAbs is 0.
                    totalProcessoProporcional = ((quantidadeAprovSI * precoAprovSi) / qtdeProcItemInsumoConvertidoPL) * subTotalProcItemConvertidoUnidadeBase
                    totalProcessoProporcional = totalProcessoProporcional + ((totalInsumoPLAbs / qtdeProcItemInsumoConvertidoPL) * subTotalProcItemConvertidoUnidadeBase * percTotalProcessoInsumoPL)
                End If

                ' For G2 with a process difference, the difference is scaled by
                ' totalProcessoProporcional / percTotalProcessoInsumoPL and then added. With 25
                ' and a percentage of 0.5, a difference of 0.2 becomes 0.2 × 50 = 10, which makes
                ' the result 35.
                If valDifProcItemIns <> 0 AndAlso tipoSiG1G2 = 2 Then
                    If Math.Round((quantidadeEstoque * valUnitarioProcItemIns), 2) = Math.Round(subTotalProcItemConvertidoUnidadeBase, 2) Then
                        valDifProcItemIns = valDifProcItemIns * (((totalProcessoProporcional * 100) / percTotalProcessoInsumoPL) / 100)
                    End If
                    totalProcessoProporcional = totalProcessoProporcional + valDifProcItemIns
                End If

                Return totalProcessoProporcional
            Catch ex As Exception
                ' A bare Throw rethrows the same exception and keeps its original stack trace.
                Throw
            End Try

        End Function

    End Class

End Namespace
