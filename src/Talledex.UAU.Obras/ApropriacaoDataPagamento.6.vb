' Reconciles, month by month, the ItemProcSI values of one process with the process installments
' in Parc_Proc. A single query finds each month's difference between the SI total (quantity times
' price) and the installment total. For months whose SI total falls short, it raises item prices,
' each by at most its SiPend Preco_si. It records per insumo how much was added. It then takes
' that amount back one cent at a time from the same insumo's rows in months whose SI total is
' over.
Partial Public Class ApropriacaoDataPagamento

    ''' <summary>
    ''' Returns a ResultadoExecucao with Sucesso = True whenever no exception is raised, whether or
    ''' not any adjustment was made.
    ''' </summary>
    Public Function AjustarValorDiferencaApropData(codEmpresa As Short, codObra As String, numProcesso As Integer) As Comp.ResultadoExecucao

        Try
            Dim rsProcMesAnt As Repositorio.ItemProcSI = New Repositorio.ItemProcSI()
            Dim rsProcMesSeguinte As Repositorio.ItemProcSI = New Repositorio.ItemProcSI()
            Dim itemProcSi As Repositorio.ItemProcSIInfo
            Dim itemProcSIRepo As Comp.GerSiAprovada = New Comp.GerSiAprovada()
            Dim i As Integer
            ' Accumulates, per InsumoProc_itsi, the total added in deficit months; the second
            ' phase later removes this amount from surplus months.
            Dim listaInsumosDevemDestinarSaldo As List(Of AjusteSI) = New List(Of AjusteSI)()

            ' Nothing is adjusted unless this returns True; the method still reports success in
            ' that case.
            If (ApropriacaoPorDtPagamento(codEmpresa, codObra, numProcesso, False)) Then

                ' Runs before the month totals are queried, so the query sees whatever this call
                ' writes.
                AjustarDiferencaEntreItensProcessoEItemProcSI(codEmpresa, codObra, numProcesso)

                Dim sql As String

                ' The inner query groups installments by payment month. It casts 'month/01/year'
                ' to a datetime so that every installment in a month matches PLMes_itsi for that
                ' month. Diferenca_dif is the SI total minus the installment total: SI rows
                ' summing 95 against installments of 100 give -5. Preco_si becomes 0 when no
                ' SiPend row matches. The obra code has its quotes doubled before being placed in
                ' the SQL string.
                sql = String.Format(" SELECT ItemProcSI.*, Diferenca.*, ISNULL(Preco_si, 0) Preco_si, insumos.G1G2_ins
                        FROM ItemProcSI WITH(NOLOCK)
                       INNER JOIN (
                                   SELECT Empresa_itsi As Empresa_dif, Obra_itsi As Obra_dif, NumProc_itsi As NumProc_dif, PLMes_itsi As Mes_dif, SUM(Qtde_itsi * Preco_itsi) As TotalSI_dif, ValorMes_dif, COALESCE(SUM(Qtde_itsi * Preco_itsi),0) - ValorMes_dif As Diferenca_dif, COUNT(*) As NumeroSI_dif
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
                         AND insumos.Cod_ins = ItemProcSI.InsumoPL_itsi", codEmpresa, Replace(codObra, "'", "''"), numProcesso)

                ' Deficit months, with the earliest month first. Within a month, rows with larger
                ' Preco_si come first, so fewer rows are needed to absorb the gap.
                Dim sqlDiferenca As String = sql & " WHERE Diferenca_dif < 0 ORDER BY Mes_dif ASC, Diferenca_dif ASC, Preco_si DESC"
                rsProcMesSeguinte.loadDefaultView(sqlDiferenca)

                ' Surplus months. This same SQL is reloaded repeatedly in the second phase so that
                ' the rows reflect the prices just updated.
                Dim sqlInsumo As String = sql & " WHERE Diferenca_dif > 0 ORDER BY Mes_dif, Diferenca_dif ASC, Preco_si DESC"
                rsProcMesAnt.loadDefaultView(sqlInsumo)

                ' Holds the month already handled. Later rows of that month are skipped, so each
                ' deficit month is absorbed only once.
                Dim mesRef As Date = Nothing
                While Not rsProcMesSeguinte.DefaultView.EOF

                    If (mesRef <> rsProcMesSeguinte.DefaultView.Fields("Mes_dif").Value) Then

                        Dim diferenca As Decimal
                        ' The deficit is negative in the query, so its absolute value is the
                        ' amount still to add to this month's prices.
                        diferenca = Math.Abs(CDec(rsProcMesSeguinte.DefaultView.Fields("Diferenca_dif").Value))

                        ' Walks the rows of the current month, adding up to Preco_si to each row's
                        ' price. With a deficit of 5 and Preco_si values 3 then 4, the first price
                        ' gets +3 (2 left) and the second gets +2 (0 left).
                        Do While (diferenca > 0) Or (CDec(rsProcMesSeguinte.DefaultView.Fields("Preco_si").Value) = 0)
                            itemProcSi = New Repositorio.ItemProcSIInfo()
                            itemProcSi.Empresa_itsi = rsProcMesSeguinte.DefaultView.Fields("Empresa_itsi").Value
                            itemProcSi.Obra_itsi = rsProcMesSeguinte.DefaultView.Fields("Obra_itsi").Value
                            itemProcSi.NumProc_itsi = rsProcMesSeguinte.DefaultView.Fields("NumProc_itsi").Value
                            itemProcSi.InsumoProc_itsi = rsProcMesSeguinte.DefaultView.Fields("InsumoProc_itsi").Value
                            itemProcSi.Item_itsi = rsProcMesSeguinte.DefaultView.Fields("Item_itsi").Value
                            itemProcSi.Prod_itsi = rsProcMesSeguinte.DefaultView.Fields("Prod_itsi").Value
                            itemProcSi.Contrato_itsi = rsProcMesSeguinte.DefaultView.Fields("Contrato_itsi").Value
                            itemProcSi.Comp_itsi = rsProcMesSeguinte.DefaultView.Fields("Comp_itsi").Value
                            itemProcSi.PLMes_itsi = rsProcMesSeguinte.DefaultView.Fields("PLMes_itsi").Value
                            itemProcSi.InsumoPL_itsi = rsProcMesSeguinte.DefaultView.Fields("InsumoPL_itsi").Value
                            itemProcSi.ValAcrescimo_itsi = rsProcMesSeguinte.DefaultView.Fields("ValAcrescimo_itsi").Value
                            itemProcSi.ValDesconto_itsi = rsProcMesSeguinte.DefaultView.Fields("ValDesconto_itsi").Value
                            itemProcSi.ValParcelaExcluida_itsi = rsProcMesSeguinte.DefaultView.Fields("ValParcelaExcluida_itsi").Value
                            itemProcSi.Porc_itsi = rsProcMesSeguinte.DefaultView.Fields("Porc_itsi").Value
                            itemProcSi.PorcItem_itsi = rsProcMesSeguinte.DefaultView.Fields("PorcItem_itsi").Value
                            itemProcSi.Qtde_itsi = rsProcMesSeguinte.DefaultView.Fields("Qtde_itsi").Value
                            itemProcSi.Preco_itsi = rsProcMesSeguinte.DefaultView.Fields("Preco_itsi").Value

                            Dim idx As Integer = listaInsumosDevemDestinarSaldo.FindIndex(Function(n) n.insumo = itemProcSi.InsumoProc_itsi)
                            ' The amount actually added to this row: the smaller of the remaining
                            ' deficit and Preco_si. It is accumulated under the row's insumo for
                            ' later removal.
                            Dim valorAjuste As Double = CDbl(Math.Min(diferenca, CDec(rsProcMesSeguinte.DefaultView.Fields("Preco_si").Value)))
                            If idx = -1 Then
                                listaInsumosDevemDestinarSaldo.Add(New AjusteSI() With {.insumo = itemProcSi.InsumoProc_itsi, .valor = valorAjuste})
                            Else
                                listaInsumosDevemDestinarSaldo.Item(idx).valor += valorAjuste
                            End If

                            ' If Preco_si covers what is left, the whole remainder is added and
                            ' the month is closed. Otherwise Preco_si is added and the rest
                            ' carries to the next row of the same month.
                            If (diferenca <= CDec(rsProcMesSeguinte.DefaultView.Fields("Preco_si").Value)) Then
                                itemProcSi.Preco_itsi += CDbl(diferenca)
                                diferenca = 0
                            Else
                                itemProcSi.Preco_itsi += CDbl(CDec(rsProcMesSeguinte.DefaultView.Fields("Preco_si").Value))
                                diferenca -= CDec(rsProcMesSeguinte.DefaultView.Fields("Preco_si").Value)
                            End If

                            ' The row's G1G2_ins value is passed along with the adjusted item.
                            itemProcSIRepo.AtualizarItemProcSI(itemProcSi, rsProcMesSeguinte.DefaultView.Fields("G1G2_ins").Value)
                            itemProcSi = Nothing

                            ' At the end of the data or at a month change, the cursor steps back
                            ' one row. The outer loop's MoveNext then lands on that next row
                            ' instead of skipping it.
                            mesRef = rsProcMesSeguinte.DefaultView.Fields("Mes_dif").Value
                            rsProcMesSeguinte.MoveNext()
                            If (rsProcMesSeguinte.DefaultView.EOF) Then
                                rsProcMesSeguinte.DefaultView.MovePrevious()
                                Exit Do
                            ElseIf (mesRef <> rsProcMesSeguinte.DefaultView.Fields("Mes_dif").Value) Then
                                rsProcMesSeguinte.DefaultView.MovePrevious()
                                Exit Do
                            End If
                        Loop

                    End If

                    ' Marks this month as done, so any remaining rows of the same month fail the
                    ' check above and are passed over.
                    mesRef = rsProcMesSeguinte.DefaultView.Fields("Mes_dif").Value
                    rsProcMesSeguinte.MoveNext()

                End While

                ' Second phase: each insumo's accumulated addition is offset in the surplus
                ' months.
                For i = 0 To listaInsumosDevemDestinarSaldo.Count - 1

                    ' Restricts the surplus rows to the current insumo; its quotes are doubled
                    ' inside the filter string.
                    rsProcMesAnt.Filter = "InsumoProc_itsi = '" & Replace(listaInsumosDevemDestinarSaldo(i).insumo, "'", "''") + " '"
                    Dim saldo As Decimal = listaInsumosDevemDestinarSaldo(i).valor

                    If Not rsProcMesAnt.DefaultView.EOF Then

                        ' Removes the saldo in one-cent steps: a saldo of 0.03 takes three
                        ' decrements, each on the current row.
                        Do While (saldo > 0)

                            While Not rsProcMesAnt.DefaultView.EOF

                                itemProcSi = New Repositorio.ItemProcSIInfo()
                                itemProcSi.Empresa_itsi = rsProcMesAnt.DefaultView.Fields("Empresa_itsi").Value
                                itemProcSi.Obra_itsi = rsProcMesAnt.DefaultView.Fields("Obra_itsi").Value
                                itemProcSi.NumProc_itsi = rsProcMesAnt.DefaultView.Fields("NumProc_itsi").Value
                                itemProcSi.InsumoProc_itsi = rsProcMesAnt.DefaultView.Fields("InsumoProc_itsi").Value
                                itemProcSi.Item_itsi = rsProcMesAnt.DefaultView.Fields("Item_itsi").Value
                                itemProcSi.Prod_itsi = rsProcMesAnt.DefaultView.Fields("Prod_itsi").Value
                                itemProcSi.Contrato_itsi = rsProcMesAnt.DefaultView.Fields("Contrato_itsi").Value
                                itemProcSi.Comp_itsi = rsProcMesAnt.DefaultView.Fields("Comp_itsi").Value
                                itemProcSi.PLMes_itsi = rsProcMesAnt.DefaultView.Fields("PLMes_itsi").Value
                                itemProcSi.InsumoPL_itsi = rsProcMesAnt.DefaultView.Fields("InsumoPL_itsi").Value
                                itemProcSi.ValAcrescimo_itsi = rsProcMesAnt.DefaultView.Fields("ValAcrescimo_itsi").Value
                                itemProcSi.ValDesconto_itsi = rsProcMesAnt.DefaultView.Fields("ValDesconto_itsi").Value
                                itemProcSi.ValParcelaExcluida_itsi = rsProcMesAnt.DefaultView.Fields("ValParcelaExcluida_itsi").Value
                                itemProcSi.Porc_itsi = rsProcMesAnt.DefaultView.Fields("Porc_itsi").Value
                                itemProcSi.PorcItem_itsi = rsProcMesAnt.DefaultView.Fields("PorcItem_itsi").Value
                                itemProcSi.Qtde_itsi = rsProcMesAnt.DefaultView.Fields("Qtde_itsi").Value
                                ' Lowers this row's price by one cent. Each change is persisted
                                ' through AtualizarItemProcSI, passing 0 as the second argument.
                                itemProcSi.Preco_itsi = CDbl(CDec(rsProcMesAnt.DefaultView.Fields("Preco_itsi").Value) - 0.01D)
                                itemProcSIRepo.AtualizarItemProcSI(itemProcSi, 0)
                                ' Reloads the surplus query after each write so that later steps
                                ' read the updated prices.
                                rsProcMesAnt.loadDefaultView(sqlInsumo)
                                itemProcSi = Nothing

                                ' Stops once the accumulated amount for this insumo has been fully
                                ' taken back.
                                saldo -= 0.01D
                                If saldo <= 0 Then
                                    Exit While
                                End If

                                ' Advances only while the reloaded view has rows. An empty view
                                ' would end the inner loop through EOF.
                                If rsProcMesAnt.DefaultView.RecordCount <> 0 Then
                                    rsProcMesAnt.MoveNext()
                                End If

                            End While

                            ' When the rows run out but saldo remains, the view is reloaded to
                            ' start another pass over the surplus rows.
                            If rsProcMesAnt.DefaultView.RecordCount <> 0 Then
                                rsProcMesAnt.loadDefaultView(sqlInsumo)
                            End If

                            ' Leaves this insumo when a reload yields no surplus rows, even if
                            ' saldo is still positive.
                            If rsProcMesAnt.DefaultView.EOF Then
                                Exit Do
                            End If

                        Loop

                    End If

                Next

            End If

            ' Success is reported for both the adjusted path and the path where no adjustment ran.
            Dim rst As Comp.ResultadoExecucao = New Comp.ResultadoExecucao()
            rst.Sucesso = True
            Return rst

        Catch ex As Exception
            ' Any exception from the queries or updates reaches the caller unchanged, with its
            ' original stack trace. Updates already made before the failure are not undone here.
            Throw
        End Try

    End Function

End Class
