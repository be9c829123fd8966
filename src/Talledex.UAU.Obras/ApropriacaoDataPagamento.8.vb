' Corrects rounding differences between the supply-item price records (ItemProcSI) of a process
' and the installments actually paid, for processes whose cost is assigned by payment date. Each
' adjustment runs one SQL query that works out, for each payment month, the item total minus the
' installment total for that month. It then walks the rows of one supply code and lowers unit
' prices until that difference is taken up. Only after the walk are the changed rows written back
' with Alter, and then the per-process percentages are recalculated through GerSiAprov. One entry
' point works on a single process; the other works on every process of a purchase quotation.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Collections.Generic


Partial Public Class ApropriacaoDataPagamento
    Implements IDisposable

#Region "Ajustes apropriação com a data de pagamento."
    ''' <summary>
    ''' Adjusts item prices for one process, and only when ApropriacaoPorDtPagamento accepts it. A
    ''' process that is rejected is left untouched, but the call still returns success.
    ''' </summary>
    Public Function AjustarDifDecimalApropDataProcesso(
                                                       ByVal empresa As Short,
                                                       ByVal obra As String,
                                                       ByVal processo As Integer
                                                       ) As ResultadoExecucao

        Try

            Dim sql As String
            Dim ItemProcSI As New ItemProcSI
            Dim numerario As New GerSiAprov

            Dim resultado As New ResultadoExecucao

            Dim dadosProcSi As ItemProcSIInfo

            Dim listaDadosProcSi As New List(Of ItemProcSIInfo)

            Dim listaSi As New List(Of ItemProcSIInfo)
            Dim siProc As ItemProcSIInfo

            Dim listaInsumos As New List(Of String)

            Dim diferenca As Double = 0
            Dim mesAtual As String = ""

            ' The False argument is passed through as it stands. Every query, adjustment and
            ' recalculation below is skipped when this returns False.
            If ApropriacaoPorDtPagamento(empresa, obra, processo, False) Then

                ' Diferenca_dif is, per payment month, the sum of (Qtde*Preco + acréscimo −
                ' desconto) over the item rows minus the sum of installments paid that month. Each
                ' installment's discount is read from AcrescDesc_Proc (Tipo 1, Modo 0), with no
                ' discount counting as 0. Example: items 1000.00 and installments 999.97 give
                ' 0.03, and a negative result means the items fall short. Payment dates are folded
                ' to the first of their month so they match PLMes_itsi. The WHERE keeps only rows
                ' whose price is at least that difference. Single quotes in obra are doubled for
                ' the SQL literal, and a null obra becomes empty.
                sql = String.Format(
                " SELECT ItemProcSI.*, Diferenca.*, ISNULL(Preco_si, 0) Preco_si, insumos.G1G2_ins, Diferenca.Diferenca_dif * (TotalPorItem / TotalProc) AS DiferencaSI
                    FROM ItemProcSI WITH(NOLOCK)
                    INNER JOIN (
                                SELECT Empresa_itsi As Empresa_dif, Obra_itsi As Obra_dif, NumProc_itsi As NumProc_dif, PLMes_itsi As Mes_dif, SUM((Qtde_itsi * Preco_itsi) + ValAcrescimo_itsi - ValDesconto_itsi) As TotalSI_dif, ValorMes_dif, COALESCE(SUM((Qtde_itsi * Preco_itsi) + ValAcrescimo_itsi - ValDesconto_itsi),0) - ValorMes_dif As Diferenca_dif, COUNT(*) As NumeroSI_dif
                                    FROM ItemProcSI WITH(NOLOCK)
                                INNER JOIN(
                                            SELECT Empresa_proc, Obra_proc, Num_proc, CAST(CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/01/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR) AS DATETIME) AS MesPag,
                                                   SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - ISNULL(DescontoParc,0)) AS ValorMes_dif
                                              FROM Parc_Proc WITH(NOLOCK)
                                             OUTER APPLY(SELECT SUM(AcrescDesc_Proc.Valor_acd) AS DescontoParc
										        	       FROM AcrescDesc_Proc WITH(NOLOCK)
									  				      WHERE AcrescDesc_Proc.Empresa_acd = Empresa_proc
														    AND AcrescDesc_Proc.Obra_acd = Obra_Proc
														    AND AcrescDesc_Proc.NumProc_acd = Num_Proc
														    AND AcrescDesc_Proc.NumParc_acd = NumParc_Proc
														    AND Tipo_acd = 1
														    AND Modo_acd = 0) AS TabDesc
                                            WHERE Empresa_Proc = {0}
                                                AND Obra_proc    = '{1}'
                                                AND Num_proc     = {2}
                                            GROUP BY Empresa_proc, Obra_proc, Num_proc, CAST(CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/01/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR) AS DATETIME)
                                            ) AS ParcProc
                                    ON Empresa_itsi = Empresa_proc
                                    AND Obra_itsi    = Obra_Proc
                                    AND NumProc_itsi = Num_Proc
                                    AND PLMes_itsi   = MesPag
                                GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, PLMes_itsi, ValorMes_dif
                                ) AS Diferenca
                        ON Empresa_itsi    = Empresa_dif
                        AND Obra_itsi       = Obra_dif
                        AND NumProc_itsi    = NumProc_dif
                        AND PLMes_itsi      = Mes_dif
                    LEFT JOIN SiPend WITH(NOLOCK)
                        ON Empresa_itsi  = Empresa_si
                        AND Obra_itsi     = Obra_si
                        AND Prod_itsi     = Prod_si
                        AND Contrato_itsi = Contrato_si
                        AND Item_itsi     = Item_si
                        AND Comp_itsi     = Comp_si
                        AND PLMes_itsi    = PlMes_si
                        AND InsumoPL_itsi = Ins_si
                    INNER JOIN insumos WITH(NOLOCK) 
                        ON insumos.Empresa_ins = ItemProcSI.Empresa_itsi    
                        AND insumos.Obra_ins = ItemProcSI.Obra_itsi 
                        AND insumos.Cod_ins = ItemProcSI.InsumoPL_itsi 
	                OUTER APPLY (
					                SELECT SUM(Total_item) AS TotalPorItem
					                FROM Itens_Proc 
					                WHERE Empresa_item = Empresa_itsi
						                AND ObraProc_item = Obra_itsi
						                AND NumProc_Item = NumProc_itsi
						                AND CodInsProc_Item = InsumoProc_itsi 
	                ) AS TotalItem
	                OUTER APPLY (
					                SELECT SUM(Total_item) AS TotalProc
					                FROM Itens_Proc 
					                WHERE Empresa_item = Empresa_itsi
						                AND ObraProc_item = Obra_itsi
						                AND NumProc_Item = NumProc_itsi
	                ) AS TotalProcesso 
                    WHERE ItemProcSI.Preco_itsi >= Diferenca.Diferenca_dif ",
                    empresa,
                    If(obra, "").Replace("'", "''"),
                    processo)

                ' Within a supply code and month, rows whose key combination appears in the most
                ' months come first, so they are the first to absorb the difference.
                sql +=
                " ORDER BY InsumoProc_itsi, PlMes_itsi, COUNT(ItemProcSI.PLMes_itsi) OVER(PARTITION BY InsumoProc_itsi, Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi) DESC, 
                                  Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi"

                ' The same loaded view serves two purposes: it is copied into a list to choose the
                ' supply code, and it is then filtered and walked row by row.
                ItemProcSI.loadDefaultView(sql)

                listaDadosProcSi = ItemProcSI.GetToList(Of ItemProcSIInfo)()

                ' Supply codes are ordered by how many rows they have, largest first, so the code
                ' with the most rows is chosen first.
                listaInsumos = (From item In listaDadosProcSi
                                Group By item.InsumoProc_itsi
                    Into ListaDados = Group
                                Order By ListaDados.Count Descending
                                Select ListaDados.First.InsumoProc_itsi).ToList()

                ' Because of the Exit For at the end of the body, only the first code in
                ' listaInsumos (the one with the most rows) is adjusted.
                For Each itemSi As String In listaInsumos
                    ItemProcSI.Filter = "InsumoProc_itsi = '" & itemSi & "'"

                    ' Two pieces of state persist from row to row: mesAtual (the month already
                    ' settled) and diferenca (a remainder still to be taken).
                    Do Until ItemProcSI.DefaultView.EOF

                        ' A row is adjusted only when its month has not been settled yet. mesAtual
                        ' starts as "", so the first row always qualifies.
                        If ItemProcSI.DefaultView.Fields("Mes_dif").Value.ToString <> mesAtual Then
                            If ItemProcSI.DefaultView.Fields("Diferenca_dif").Value <> 0 Then

                                dadosProcSi = ItemProcSI.GetInfoData()
                                ' The difference is a total, so it is spread over the row's quantity. A
                                ' row with no quantity takes it on the price as it is.
                                Dim qtdeSi As Decimal = If(dadosProcSi.Qtde_itsi = 0, 1D, CDec(dadosProcSi.Qtde_itsi))


                                ' A remainder carried from the previous row takes the place of the
                                ' month difference. Otherwise the month difference would be
                                ' subtracted a second time.
                                If CDec(diferenca) <> 0 Then
                                    dadosProcSi.Preco_itsi -= CDec(diferenca) / qtdeSi
                                Else
                                    dadosProcSi.Preco_itsi -= CDec(ItemProcSI.DefaultView.Fields("Diferenca_dif").Value) / qtdeSi
                                End If

                                ' The price is clamped at zero, and the part that could not be
                                ' absorbed moves on to the next row. Example: difference 10,
                                ' quantity 4, price 2 gives 2 − 2.5 = −0.5, so the carry is 0.5 ×
                                ' 4 = 2 and the price becomes 0.
                                If dadosProcSi.Preco_itsi < 0 Then
                                    diferenca = CDec(Math.Abs(dadosProcSi.Preco_itsi)) * qtdeSi
                                    dadosProcSi.Preco_itsi = 0
                                Else
                                    diferenca = 0
                                End If

                                listaSi.Add(dadosProcSi)
                            End If
                            dadosProcSi = Nothing

                        End If

                        ' While a carry remains, mesAtual is not advanced, so the next row of the
                        ' same month is also adjusted. Once the carry reaches zero, the month
                        ' counts as settled.
                        If CDec(diferenca) = 0 Then
                            mesAtual = ItemProcSI.DefaultView.Fields("Mes_dif").Value.ToString
                        End If

                        ItemProcSI.DefaultView.MoveNext()
                    Loop
                    Exit For
                Next

                ' Writes happen only after the whole walk, so the loop reads the loaded values and
                ' not already-altered ones.
                For Each siProc In listaSi
                    ItemProcSI.Alter(siProc)
                Next

                ' Runs after the price changes so that the item percentages of the process are
                ' recalculated from the new prices.
                numerario.AtualizaPorcentItemProcSiPorProcesso(empresa, obra, processo)

            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            ' Throw on its own rethrows with the original stack trace. The Try/Catch adds no
            ' handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the total of linked discounts (Modo_acd = 1) recorded on this process whose linked
    ''' child installment is paid in the same month and year as mes. The child installment is
    ''' matched through NumProcFilho_Acd and NumParcFilho_Acd.
    ''' </summary>
    Function RetornarValorDescontoVinculadoPorMes(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal mes As Date) As Double

        Try

            Dim repItem As New DAL.SqlClientEntity
            Dim strSQLItem As String
            Dim rsItemSi As UAUADODB.Recordset

            Dim totalDesconto As Double

            ' The month filter compares MONTH and YEAR of the payment date with the date text
            ' built from mes.Date. The GROUP BY yields at most one row, holding the month's sum.
            strSQLItem = String.Format("SELECT '01/' + CAST(MONTH(pp.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(pp.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc, SUM(adp.Valor_acd) valorDesconto  
                    FROM AcrescDesc_Proc AS adp WITH(NOLOCK) 
                    INNER JOIN Parc_Proc AS pp WITH(NOLOCK) 
                    ON pp.Empresa_proc = adp.Empresa_acd
                    AND pp.Obra_Proc = adp.Obra_acd 
                    AND pp.Num_Proc = adp.NumProcFilho_Acd
                    AND pp.NumParc_Proc = adp.NumParcFilho_Acd  
                    WHERE adp.Empresa_acd = {0} 
                    AND adp.Obra_acd = '{1}' 
                    AND adp.NumProc_acd = {2}
                    AND adp.Modo_acd = 1
                    AND MONTH(DtPagParc_Proc) = MONTH('{3}')
                    AND YEAR(DtPagParc_Proc) = YEAR('{4}')
                    GROUP BY '01/' + CAST(MONTH(pp.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(pp.DtPagParc_Proc) AS VARCHAR)", empresa, If(obra, "").Replace("'", "''"), processo, mes.Date, mes.Date)

            rsItemSi = repItem.LoadSqlRecordset(strSQLItem, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' If no discount matches, no row comes back, and the function returns the Double
            ' default of 0.
            If Not rsItemSi.EOF Then
                totalDesconto = rsItemSi.Fields("valorDesconto").Value
            End If

            Return totalDesconto

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Ajustes apropriação com a data de fechamento da compra"
    ''' <summary>
    ''' Applies the same kind of price correction to every process linked to a purchase quotation,
    ''' one process at a time.
    ''' </summary>
    Public Function AjustarDifDecimalApropDataFechaCompra(
                                                          ByVal codEmpresa As Short,
                                                          ByVal cotacao As Integer
                                                          ) As ResultadoExecucao

        Try

            Dim sql As String
            Dim ItemProcSI As New ItemProcSI
            Dim numerario As New GerSiAprov

            Dim resultado As New ResultadoExecucao

            Dim dadosProcSi As ItemProcSIInfo

            Dim listaDadosProcSi As New List(Of ItemProcSIInfo)

            Dim listaSi As New List(Of ItemProcSIInfo)

            Dim listaInsumos As New List(Of String)

            Dim proc As New Dados_Proc

            Dim mesAtual As String = ""

            ' Matches processes of the given company whose NumCot_Proc equals the quotation.
            ' Load("AND") requires both conditions.
            With proc.Where
                .Empresa_proc.Value = codEmpresa
                .NumCot_Proc.Value = cotacao
            End With

            proc.Query.Load("AND")

            ' Each process is checked with ApropriacaoPorDtPagamento on its own. Even so, the
            ' Alter loop and the percentage recalculation below run for every process.
            Do Until proc.DefaultView.EOF

                Dim siProc As ItemProcSIInfo

                ' mesAtual is reset for each process, so months settled for one process do not
                ' block the next.
                mesAtual = ""

                If ApropriacaoPorDtPagamento(codEmpresa, proc.Obra_Proc, proc.Num_Proc, False) Then

                    ' Differs from the single-process query in two ways: the installment discount
                    ' comes from descParc_Proc instead of AcrescDesc_Proc, and there is no
                    ' price-versus-difference filter. Rows are ordered only by supply code and
                    ' month.
                    sql = String.Format(
                    " SELECT ItemProcSI.*, Diferenca.*, ISNULL(Preco_si, 0) Preco_si, insumos.G1G2_ins, Diferenca.Diferenca_dif * (TotalPorItem / TotalProc) AS DiferencaSI
                        FROM ItemProcSI WITH(NOLOCK)
                       INNER JOIN (
                                   SELECT Empresa_itsi As Empresa_dif, Obra_itsi As Obra_dif, NumProc_itsi As NumProc_dif, PLMes_itsi As Mes_dif, SUM((Qtde_itsi * Preco_itsi) + ValAcrescimo_itsi - ValDesconto_itsi) As TotalSI_dif, ValorMes_dif, COALESCE(SUM((Qtde_itsi * Preco_itsi) + ValAcrescimo_itsi - ValDesconto_itsi),0) - ValorMes_dif As Diferenca_dif, COUNT(*) As NumeroSI_dif
                                     FROM ItemProcSI WITH(NOLOCK)
                                    INNER JOIN(
                                               SELECT Empresa_proc, Obra_proc, Num_proc, CAST(CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/01/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR) AS DATETIME) AS MesPag,
                                                      SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc) AS ValorMes_dif
                                                 FROM Parc_Proc WITH(NOLOCK)
                                                WHERE Empresa_Proc = {0}
                                                  AND Obra_proc    = '{1}'
                                                  AND Num_proc     = {2}
                                                GROUP BY Empresa_proc, Obra_proc, Num_proc, CAST(CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/01/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR) AS DATETIME)
                                                ) AS ParcProc
                                       ON Empresa_itsi = Empresa_proc
                                      AND Obra_itsi    = Obra_Proc
                                      AND NumProc_itsi = Num_Proc
                                      AND PLMes_itsi   = MesPag
                                    GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, PLMes_itsi, ValorMes_dif
                                  ) AS Diferenca
                          ON Empresa_itsi    = Empresa_dif
                         AND Obra_itsi       = Obra_dif
                         AND NumProc_itsi    = NumProc_dif
                         AND PLMes_itsi      = Mes_dif
                        LEFT JOIN SiPend WITH(NOLOCK)
                          ON Empresa_itsi  = Empresa_si
                         AND Obra_itsi     = Obra_si
                         AND Prod_itsi     = Prod_si
                         AND Contrato_itsi = Contrato_si
                         AND Item_itsi     = Item_si
                         AND Comp_itsi     = Comp_si
                         AND PLMes_itsi    = PlMes_si
                         AND InsumoPL_itsi = Ins_si
                       INNER JOIN insumos WITH(NOLOCK) 
                          ON insumos.Empresa_ins = ItemProcSI.Empresa_itsi    
                         AND insumos.Obra_ins = ItemProcSI.Obra_itsi 
                         AND insumos.Cod_ins = ItemProcSI.InsumoPL_itsi 
	                    OUTER APPLY (
					                    SELECT SUM(Total_item) AS TotalPorItem
					                    FROM Itens_Proc 
					                    WHERE Empresa_item = Empresa_itsi
						                    AND ObraProc_item = Obra_itsi
						                    AND NumProc_Item = NumProc_itsi
						                    AND CodInsProc_Item = InsumoProc_itsi 
	                    ) AS TotalItem
	                    OUTER APPLY (
					                    SELECT SUM(Total_item) AS TotalProc
					                    FROM Itens_Proc 
					                    WHERE Empresa_item = Empresa_itsi
						                    AND ObraProc_item = Obra_itsi
						                    AND NumProc_Item = NumProc_itsi
	                    ) AS TotalProcesso
                    ORDER BY InsumoProc_itsi, PlMes_itsi",
                        codEmpresa,
                        If(proc.Obra_Proc, "").Replace("'", "''"),
                        proc.Num_Proc)

                    ItemProcSI.loadDefaultView(sql)

                    listaDadosProcSi = ItemProcSI.GetToList(Of ItemProcSIInfo)()

                    ' Distinct keeps the first-seen order, which follows the ORDER BY. The first
                    ' code here is therefore the alphabetically lowest, not the one with the most
                    ' rows.
                    listaInsumos = (From item In listaDadosProcSi
                                    Select item.InsumoProc_itsi).Distinct.ToList()

                    For Each itemSi As String In listaInsumos
                        ItemProcSI.Filter = "InsumoProc_itsi = '" & itemSi & "'"

                        Do Until ItemProcSI.DefaultView.EOF

                            ' As in the payment-date version, a row qualifies only when its month
                            ' differs from the month last seen.
                            If ItemProcSI.DefaultView.Fields("Mes_dif").Value.ToString <> mesAtual Then
                                If ItemProcSI.DefaultView.Fields("Diferenca_dif").Value <> 0 Then

                                    dadosProcSi = ItemProcSI.GetInfoData()
                                    ' The whole month difference is subtracted from a single row,
                                    ' spread over its quantity (a row with no quantity takes it on the
                                    ' price as it is). The result can be negative, because there is no
                                    ' clamp here.
                                    dadosProcSi.Preco_itsi -= Decimal.Parse(ItemProcSI.DefaultView.Fields("Diferenca_dif").Value) / If(dadosProcSi.Qtde_itsi = 0, 1D, CDec(dadosProcSi.Qtde_itsi))

                                    listaSi.Add(dadosProcSi)
                                End If
                                dadosProcSi = Nothing

                            End If

                            ' mesAtual advances on every row, so in each month only the first row
                            ' takes the whole difference. Example: difference 3.00, quantity 6,
                            ' price 1.20 gives 1.20 − 0.50 = 0.70.
                            mesAtual = ItemProcSI.DefaultView.Fields("Mes_dif").Value.ToString

                            ItemProcSI.DefaultView.MoveNext()
                        Loop
                        ' Exit For limits the adjustment to the first supply code of each process.
                        Exit For
                    Next

                End If

                ' Every row collected so far is saved before the percentages are recalculated for
                ' this process.
                For Each siProc In listaSi
                    ItemProcSI.Alter(siProc)
                Next

                numerario.AtualizaPorcentItemProcSiPorProcesso(codEmpresa, proc.Obra_Proc, proc.Num_Proc)

                proc.DefaultView.MoveNext()
            Loop

            ' Success is reported once all processes of the quotation have been walked. Any error
            ' is rethrown instead.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
