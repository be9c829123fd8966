' Loads the month's outgoing stock movements (EstSai_tmp 1) for one company and site into
' EstoqueTemp. ConsultarSaidaItemProdPorObra reads SiSaida grouped per full item key and ordered
' by company, site, process and insumo. InserirEstoqueTempAutomatico walks those rows, queues one
' insert-or-update statement per row plus one DadosProcParam reset per process in a single
' ComandosSQLNoQuery, and runs them together. It then runs a second batch that rounds the G1G2 2
' prices. Both the rounding carry and the per-process reset depend on rows of the same group being
' next to each other. TextoSql escapes every text value placed in a literal.
Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' mesFechar is converted with CDate under the current culture, so text that is not a date
    ''' throws before any SQL is queued or run.
    ''' </summary>
    Public Function InserirEstoqueTempAutomatico(codigoEmpresa As Integer, codigoObra As String, mesFechar As String) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            ' Starts as False and is set to True only at the end of the Try.
            Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao With {.Sucesso = False}
            Dim saidas As New Talledex.UAU.Repositorio.SiSaida
            Dim comando As New Text.StringBuilder
            ' Running sum of raw price minus two-decimal price for the current process-insumo
            ' group. It can be negative when rows round up.
            Dim pluValor As Decimal = 0
            Dim precoUnit As Decimal = 0
            Dim whereEstoqueTemp As String = ""
            Dim whereEstoqueTempa As String = ""
            ' Key "NumProc-InsumoProc" of the row being handled, compared with the next row during
            ' the look-ahead.
            Dim pluNum As String = ""
            ' Holds only the DadosProcParam reset statement for the current process and is cleared
            ' before each new one.
            Dim updateEstoqueTemp As New Text.StringBuilder
            ' Collects every statement of the walk, so nothing touches the database until
            ' ExecutarComandos.
            Dim comandoIns As New ComandosSQLNoQuery
            ' Starts empty, so the first row always queues a reset for its process.
            Dim empresaObraProcAtu As String = ""

            ' With no rows the loop is skipped and only the final rounding update is queued.
            saidas = ConsultarSaidaItemProdPorObra(codigoEmpresa, codigoObra, CDate(mesFechar))

            ' Each pass handles the current row and ends with one MoveNext. The look-ahead inside
            ' moves forward and back, so the net movement stays one row.
            While Not saidas.DefaultView.EOF

                ' G1G2 2 rows get a two-decimal price, and the rounding remainder is carried in
                ' pluValor until the last row of a process-insumo run, which takes it. For
                ' example, 10.004 three times gives 10.00, 10.00 and then Round(10.00 + 0.012) =
                ' 10.01.
                If saidas.GetColumn("G1G2_ins") = 2 Then
                    precoUnit = Talledex.UAU.Comp.MetodosGerais.Round(saidas.GetColumn("Preco_sisai"), 2, MidpointRounding.AwayFromZero)
                    ' For example, 5.006 adds 0.006 - 0.01, that is -0.004, because it rounds up
                    ' to 5.01.
                    pluValor = pluValor + (CDec(saidas.GetColumn("Preco_sisai")) - precoUnit)
                    ' Recorded before moving, so the next row's key can be compared with it.
                    pluNum = saidas.GetColumn("NumProc_sisai") & "-" & saidas.GetColumn("InsumoProc_sisai")
                    ' Steps ahead to learn whether the current row is the last of its
                    ' process-insumo group.
                    saidas.MoveNext()
                    If saidas.DefaultView.EOF Then
                        ' At the end of the data the last row takes the whole carry. For example,
                        ' 5.006 twice gives 5.01, then Round(5.01 - 0.008) = 5.00.
                        precoUnit = Talledex.UAU.Comp.MetodosGerais.Round(precoUnit + pluValor, 2, MidpointRounding.AwayFromZero)
                        pluValor = 0
                    ElseIf saidas.GetColumn("NumProc_sisai") & "-" & saidas.GetColumn("InsumoProc_sisai") <> pluNum Then
                        ' The next row starts another group, so the current row closes its group
                        ' and takes the carry.
                        precoUnit = Talledex.UAU.Comp.MetodosGerais.Round(precoUnit + pluValor, 2, MidpointRounding.AwayFromZero)
                        pluValor = 0
                    End If
                    ' Goes back to the row being handled, so the GetColumn reads that build the
                    ' SQL below refer to it and not to the row that was looked at.
                    saidas.DefaultView.MovePrevious()
                Else
                    ' Rows that are not G1G2 2 keep their price unrounded and drop any remainder
                    ' still carried.
                    precoUnit = saidas.GetColumn("Preco_sisai")
                    pluValor = 0
                End If

                ' Dates use MM/dd/yyyy, the same format as the month filter in the query and in
                ' the final adjustment.
                whereEstoqueTemp = "  WHERE Empresa_tmp = " & saidas.GetColumn("Empresa_sisai") _
                                    & "    AND Obra_tmp = '" & TextoSql(saidas.GetColumn("Obra_sisai")) & "'" _
                                    & "    AND Item_tmp = '" & TextoSql(saidas.GetColumn("Item_sisai")) & "'" _
                                    & "    AND Mes_tmp = '" & DateTime.Parse(saidas.GetColumn("PLMes_sisai")).ToString("MM/dd/yyyy") & "'" _
                                    & "    AND Comp_tmp = '" & TextoSql(saidas.GetColumn("Comp_sisai")) & "'" _
                                    & "    AND Prod_tmp = " & saidas.GetColumn("Prod_sisai") _
                                    & "    AND Contrato_tmp = " & saidas.GetColumn("Contrato_sisai") _
                                    & "    AND Ins_tmp  = '" & TextoSql(saidas.GetColumn("InsumoPL_sisai")) & "'" _
                                    & "    AND NumProc_tmp = " & saidas.GetColumn("NumProc_sisai") _
                                    & "    AND InsumoProc_tmp = '" & TextoSql(saidas.GetColumn("InsumoProc_sisai")) & "'" _
                                    & "    AND EstSai_tmp =  1 "
                ' Upsert on the full key. When a row already exists, G1G2 1 overwrites only the
                ' quantity and every other type overwrites only the price.
                whereEstoqueTempa = " IF (SELECT COUNT(1) cont FROM EstoqueTemp " & whereEstoqueTemp & ") = 0 " _
                                  & "  INSERT INTO EstoqueTemp(Empresa_tmp, Obra_tmp, Item_tmp, Mes_tmp, Comp_tmp, Prod_tmp, Contrato_tmp, Ins_tmp, NumProc_tmp, InsumoProc_tmp, EstSai_tmp, Qtde_tmp, Preco_tmp, CompPrecoReal_tmp) VALUES(" _
                                  & saidas.GetColumn("Empresa_sisai") & ", '" & TextoSql(saidas.GetColumn("Obra_sisai")) & "'" _
                                  & ", '" & TextoSql(saidas.GetColumn("Item_sisai")) & "'" _
                                  & ", '" & DateTime.Parse(saidas.GetColumn("PLMes_sisai")).ToString("MM/dd/yyyy") & "'" _
                                  & ", '" & TextoSql(saidas.GetColumn("Comp_sisai")) & "'" _
                                  & ", " & saidas.GetColumn("Prod_sisai") _
                                  & ", " & saidas.GetColumn("Contrato_sisai") _
                                  & ", '" & TextoSql(saidas.GetColumn("InsumoPL_sisai")) & "'" _
                                  & ", " & saidas.GetColumn("NumProc_sisai") _
                                  & ", '" & TextoSql(saidas.GetColumn("InsumoProc_sisai")) & "'" _
                                  & ", " & 1 _
                                  & ", " & Str(CDec(saidas.GetColumn("Qtde_sisai"))) _
                                  & ", " & Str(precoUnit) _
                                  & ", " & Str(0) _
                                  & ") "


                ' The update branch writes one column only. The other values in the INSERT tuple
                ' are used only for a new row.
                whereEstoqueTempa &= " ELSE " _
                                & " UPDATE EstoqueTemp "
                If saidas.GetColumn("G1G2_ins") = 1 Then
                    ' For G1G2 1 the query gives the summed quantity. Str writes the decimal with
                    ' a period under any culture.
                    whereEstoqueTempa &= " SET Qtde_tmp = " & Str(CDec(saidas.GetColumn("Qtde_sisai")))
                Else
                    ' For other types the query gives quantity 1 and a price equal to the summed
                    ' value plus differences, and precoUnit is already rounded for G1G2 2.
                    whereEstoqueTempa &= " SET Preco_tmp = " & Str(precoUnit)
                End If
                ' Appends the same full-key WHERE used by the COUNT, so the update hits only the
                ' row that the COUNT checked.
                whereEstoqueTempa &= whereEstoqueTemp

                ' The DadosProcParam reset is queued once per run of rows with the same company,
                ' site and process. It depends on the ORDER BY in ConsultarSaidaItemProdPorObra
                ' keeping each process's rows next to each other.
                If empresaObraProcAtu <> saidas.GetColumn("Empresa_sisai") & "-" & saidas.GetColumn("Obra_sisai") & "-" & saidas.GetColumn("NumProc_sisai") Then
                    ' Clears the builder so that only this process's reset is queued.
                    updateEstoqueTemp.Clear()
                    updateEstoqueTemp.Append(String.Format("UPDATE DadosProcParam SET ApropDataPgto_procpar = 0
                                            WHERE Empresa_ProcPar = {0}
	                                            AND Obra_ProcPar = '{1}'
	                                            AND NumProc_ProcPar = {2}", saidas.GetColumn("Empresa_sisai"),
                                            TextoSql(saidas.GetColumn("Obra_sisai")),
                                            saidas.GetColumn("NumProc_sisai")))

                    ' Queued ahead of the first upsert of this process, so in the batch the reset
                    ' comes before that process's rows.
                    comandoIns.AdicionarComando(updateEstoqueTemp.ToString)
                    ' Remembers the process just reset. Further rows of the same process queue no
                    ' second reset.
                    empresaObraProcAtu = saidas.GetColumn("Empresa_sisai") & "-" & saidas.GetColumn("Obra_sisai") & "-" & saidas.GetColumn("NumProc_sisai")

                End If
                ' Exactly one upsert statement is queued for every row read.
                comandoIns.AdicionarComando(whereEstoqueTempa)

                pluNum = saidas.GetColumn("NumProc_sisai") & "-" & saidas.GetColumn("InsumoProc_sisai")
                ' Moves to the next row. This relies on the look-ahead having returned the cursor
                ' to the row being handled.
                saidas.MoveNext()
            End While

            ' Nothing is written until the loop ends. All queued commands then run in one call.
            comandoIns.ExecutarComandos("EstoqueTemp", True, False)

            ' This runs after the first batch, so it sees the rows just written. It covers every
            ' G1G2 2 row for the company, site and month, not only the rows from this run. SQL
            ' Server rounds when casting to NUMERIC(18,2).
            whereEstoqueTempa = " UPDATE EstoqueTemp Set Preco_tmp = CAST(Preco_tmp As NUMERIC(18,2)) FROM EstoqueTemp INNER JOIN Insumos On Empresa_tmp = Empresa_ins And Obra_tmp = Obra_ins And Ins_tmp = Cod_ins " _
                & "WHERE Empresa_tmp = " & codigoEmpresa & " And Obra_tmp = '" & Replace(codigoObra, "'", "''") & "' AND Mes_tmp = '" & CDate(mesFechar).ToString("MM/dd/yyyy") & "' AND G1G2_ins = 2 "
            ' The site code is escaped with Replace here. It doubles single quotes just as
            ' TextoSql does.
            comandoIns.AdicionarComando(whereEstoqueTempa)

            comandoIns.ExecutarComandos("EstoqueTempAjuste", True, False)

            ' Sucesso is set only after both batches have run. A failure is rethrown instead of
            ' being reported through Sucesso = False.
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace, so the Try adds no
            ' handling of its own.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns one row per full item key, ordered so that each process and its insumos are
    ''' contiguous.
    ''' </summary>
    Public Function ConsultarSaidaItemProdPorObra(codigoEmpresa As Integer, codigoObra As String, mesFechar As DateTime) As Talledex.UAU.Repositorio.SiSaida
        Try
            Dim saidas As New Talledex.UAU.Repositorio.SiSaida
            Dim comando As New Text.StringBuilder

            ' G1G2 1 groups sum the quantity and keep the highest price. Other groups get quantity
            ' 1 and a price equal to the sum of Preco plus the sum of ValDiferenca, so rows of 300
            ' + 0 and 250 + 5 give 555. Because all joins are inner, SiSaida rows with no
            ' DadosProcParam, ItemProcSI or Insumos match are left out. @ObraPar VARCHAR(5) keeps
            ' only the first five characters of a longer code. The MM/dd/yyyy date is read by the
            ' session's DATEFORMAT.
            comando.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                                SELECT Empresa_sisai,
                                       Obra_sisai,
                                       Item_sisai,
                                       PLMes_sisai,
                                       Comp_sisai,
                                       Prod_sisai,
                                       Contrato_sisai,
                                       InsumoPL_sisai,
                                       NumProc_sisai,
                                       InsumoProc_sisai,
                                       CASE 
                                            WHEN G1G2_ins = 1 THEN SUM(Qtde_sisai)
                                            ELSE 1
                                       END  AS Qtde_sisai,
                                       CASE 
                                            WHEN G1G2_ins = 1 THEN MAX(Preco_sisai)
                                            ELSE SUM(Preco_sisai) + SUM(ValDiferenca_sisai)
                                       END  AS Preco_sisai,
                                       G1G2_ins, 
                                       DadosProcParam.ApropDataPgto_procpar
                                FROM   SiSaida
                                       INNER JOIN DadosProcParam ON DadosProcParam.Empresa_ProcPar = SiSaida.Empresa_sisai 
		                                    AND DadosProcParam.Obra_ProcPar = SiSaida.Obra_sisai AND DadosProcParam.NumProc_ProcPar = SiSaida.NumProc_sisai
                                       INNER JOIN ItemProcSI
                                            ON  ItemProcSI.Empresa_itsi = SiSaida.Empresa_sisai
                                            AND ItemProcSI.Obra_itsi = SiSaida.Obra_sisai
                                            AND ItemProcSI.NumProc_itsi = SiSaida.NumProc_sisai
                                            AND ItemProcSI.InsumoProc_itsi = SiSaida.InsumoProc_sisai
                                            AND ItemProcSI.Item_itsi = SiSaida.Item_sisai
                                            AND ItemProcSI.Prod_itsi = SiSaida.Prod_sisai
                                            AND ItemProcSI.Contrato_itsi = SiSaida.Contrato_sisai
                                            AND ItemProcSI.Comp_itsi = SiSaida.Comp_sisai
                                            AND ItemProcSI.InsumoPL_itsi = SiSaida.InsumoPL_sisai
                                            AND ItemProcSI.PLMes_itsi = SiSaida.PLMes_sisai
                                       INNER JOIN Insumos WITH(NOLOCK)
                                            ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                            AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                            AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                WHERE  SiSaida.Empresa_sisai = @EmpresaPar
                                       AND SiSaida.Obra_sisai = @ObraPar
                                       AND SiSaida.PLMes_sisai = @MesPar
                                GROUP BY
                                       Empresa_sisai,
                                       Obra_sisai,
                                       Item_sisai,
                                       PLMes_sisai,
                                       Comp_sisai,
                                       Prod_sisai,
                                       Contrato_sisai,
                                       InsumoPL_sisai,
                                       NumProc_sisai,
                                       InsumoProc_sisai,
                                       G1G2_ins, 
                                       DadosProcParam.ApropDataPgto_procpar
                                ORDER BY
                                       Empresa_sisai,
                                       Obra_sisai,
                                       NumProc_sisai,
                                       InsumoProc_sisai", codigoEmpresa, Replace(codigoObra, "'", "''"), mesFechar.ToString("MM/dd/yyyy")))

            ' Runs the query and fills the DefaultView, which the caller walks with EOF, MoveNext
            ' and MovePrevious.
            saidas.loadDefaultView(comando.ToString)

            ' The cursor is returned on its first row, which is where the caller's loop expects to
            ' start.
            Return saidas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        ' Convert.ToString turns Nothing and DBNull into an empty string, so a missing value
        ' becomes '' in the SQL and never NULL.
        Return Replace(Convert.ToString(valor), "'", "''")
    End Function

End Class
