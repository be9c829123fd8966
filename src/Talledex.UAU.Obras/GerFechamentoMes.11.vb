' Builds EstoqueTemp rows for the process items of one company, work and month whose stock has not
' yet been fully applied, turning each open item into a quantity or value entry.
' ConsultarItensNaoAcompanhadosPorObra stages grouped stock in the local temp table #festoque001,
' reads the open items from it and then drops it. It returns a recordset in which rows of the same
' process and insumo sit next to each other. BuscarItensNaoAcompanhadosParaFechamento walks that
' recordset, spreads value rounding across each group, formats rows with MontarValuesEstoqueTemp
' and writes them through MontaMergeEstoqueTempEmLotes as batched MERGE statements that add to
' existing rows. InserirEstoqueTempoAutomaticoAcompanhamento does the same add-or-insert for a
' single row. All SQL is built as text, with quotes doubled by EscaparAspasSql and decimals
' written with Str.
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.ContratosObras.Apropriacoes.Services.Interfaces
Imports Talledex.UAU.DAL.OpenSchema
Imports Talledex.UAU.DAL

Partial Public Class GerFechamentoMes

#Region "Consultas Fechamento"

    ''' <summary>
    ''' Runs two SQL batches in order. The first stages grouped stock in #festoque001 and the second
    ''' joins it to the item tables. The rows are loaded into an EstoqueTemp repository before the
    ''' temp table is dropped, and its DefaultView is returned. The rows come out ordered by process
    ''' and insumo first, and BuscarItensNaoAcompanhadosParaFechamento depends on that order to find
    ''' the end of each group.
    ''' </summary>
    Public Function ConsultarItensNaoAcompanhadosPorObra(codigoEmpresa As Integer, codigoObra As String, mesFechar As Date, somenteFichaEstoque As Boolean) As UAUADODB.Recordset

        Try
            Dim estoqueTemp As New Repositorio.EstoqueTemp
            Dim sql As New Text.StringBuilder
            Dim sQLEntity As New DAL.SqlClientEntity
            Dim comandosExcluirTabelaEstoqueTemp As New ComandosSQLNoQuery

            ' SELECT ... INTO fails when the target table already exists, so a leftover
            ' #festoque001 is dropped first. Both commands are queued in the same list so that the
            ' drop runs before the insert.
            comandosExcluirTabelaEstoqueTemp.AdicionarComando($"IF (object_id('tempdb..#festoque001') is not null)  drop table #festoque001")
            sql.Clear()
            ' Sums stock quantity per company, work, process and insumo, together with the advance
            ' flag, process type and payment-date appropriation flag. A missing DadosProcParam row
            ' turns the advance into 0 through COALESCE. Process type 12 is left out. @ObraPar
            ' holds at most five characters.
            sql.Append($"DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {codigoEmpresa};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{EscaparAspasSql(codigoObra)}';
                                SELECT Empresa_est, Obra_Est, NumProc_est, Ins_est, SUM(Qtde_Est) Qtde_Est, COALESCE(Adiantamento_procpar,0) AS Antecipado, 
                                        TipoProc_dproc, ApropDataPgto_procpar INTO #festoque001
                                FROM FEstoque 
                                    INNER JOIN vwDadosProc
                                    ON Empresa_dproc = Empresa_Est
                                    AND Obra_dproc = Obra_Est
                                    AND NumProc_dproc = NumProc_Est
                                    LEFT JOIN DadosProcParam ON Empresa_procpar = Empresa_dproc AND Obra_procpar = Obra_dproc AND NumProc_procpar = NumProc_dproc
                                WHERE Empresa_Est = @EmpresaPar
                                    AND Obra_Est = @ObraPar
                                    AND TipoProc_dproc NOT IN (12)")

            ' When this flag is set, only stock rows with Status_Est = 0 are summed.
            ' BuscarItensNaoAcompanhadosParaFechamento passes False, so every status is included
            ' there.
            If somenteFichaEstoque Then
                sql.AppendLine("AND FEstoque.Status_Est = 0 ")
            End If

            ' Has to come after the optional status filter, because the WHERE clause must be
            ' complete before GROUP BY.
            sql.AppendLine("GROUP BY  Empresa_est, Obra_Est, NumProc_est, Ins_est, COALESCE(Adiantamento_procpar,0), TipoProc_dproc, ApropDataPgto_procpar")

            comandosExcluirTabelaEstoqueTemp.AdicionarComando(sql.ToString)
            comandosExcluirTabelaEstoqueTemp.ExecutarComandos("Inserir Dados na #festoque001", True)

            sql.Clear()
            ' For G1G2_ins = 1 the open amount is a quantity: Qtde_itsi minus the summed exit
            ' quantities, so 10 with exits of 4 leaves 6. For any other insumo it is a value:
            ' Preco_itsi minus exit prices and differences, so 100 less 30 and 2 leaves 68. The
            ' outer filter asks for both columns to be positive, which in practice needs a
            ' positive price on quantity rows and a positive quantity on value rows.
            ' ApropDataPgto_procpar = 0 drops processes that have no DadosProcParam row, because
            ' the LEFT JOIN gives NULL there.
            sql.Append($"DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {codigoEmpresa};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{EscaparAspasSql(codigoObra)}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{mesFechar.ToString("MM/dd/yyyy")}';
                                SELECT *
                                FROM   (
                                            SELECT ItemProcSI.InsumoProc_itsi,
                                                    ItemProcSI.Comp_itsi,
                                                    ItemProcSI.Item_itsi,
                                                    ItemProcSI.Prod_itsi,
                                                    Insumos.G1G2_ins,
                                                    Insumos.Tipo_ins,
                                                    Insumos.Unid_ins,
                                                    ItemProcSI.InsumoPL_itsi,
                                                    ItemProcSI.PLMes_itsi,
                                                    ItemProcSI.Preco_itsi,
                                                    ItemProcSI.NumProc_itsi,
                                                    ItemProcSI.Obra_itsi,
                                                    ItemProcSI.Contrato_itsi,
                                                    ItemProcSI.Qtde_itsi,
                                                    (ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi) AS Total,
                                                    Porc_itsi,
                                                    SUM(FEstoque.qtde_est)  AS QtdeEst,
                                                    (
                                                        SELECT TOP 1          ValUnitProc_item
                                                        FROM   Itens_Proc  AS IP
                                                        WHERE  IP.Empresa_item = FEstoque.empresa_est
                                                                AND IP.ObraProc_item = FEstoque.obra_est
                                                                AND IP.NumProc_item = FEstoque.numproc_est
                                                                AND IP.CodInsProc_item = FEstoque.ins_est
                                                    )                       AS ValPrecoUnit_est,
                                                    ValDesconto_itsi,
                                                    ValAcrescimo_itsi,
                                                    ValParcelaExcluida_itsi,
                                                    CASE 
                                                        WHEN G1G2_ins = 1 THEN Qtde_itsi - SUM(COALESCE(SiSaida.Qtde_sisai, 0))
                                                        ELSE Qtde_itsi
                                                    END                        qtdesiNaoAplic,
                                                    CASE 
                                                        WHEN G1G2_ins = 1 THEN Preco_itsi
                                                        ELSE Preco_itsi - SUM(
                                                                COALESCE(SiSaida.Preco_sisai, 0) + COALESCE(SiSaida.ValDiferenca_sisai, 0)
                                                            )
                                                    END                        valorSiNaoAplic,
                                                    Antecipado,
                                                    TipoProc_dproc,
                                                    empresa_est
                                            FROM   #festoque001            AS FEstoque
                                                    INNER JOIN ItemProcSi
                                                        ON  FEstoque.Empresa_est = ItemProcSi.Empresa_itsi
                                                        AND FEstoque.Obra_est = ItemProcSi.Obra_itsi
                                                        AND FEstoque.NumProc_est = ItemProcSi.NumProc_itsi
                                                        AND FEstoque.Ins_est = ItemProcSi.InsumoProc_itsi
                                                    INNER JOIN Insumos WITH(NOLOCK)
                                                        ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                                        AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                                        AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                                    LEFT JOIN SiSaida
                                                        ON  SiSaida.Empresa_sisai = ItemProcSi.Empresa_itsi
                                                        AND SiSaida.Obra_sisai = ItemProcSi.Obra_itsi
                                                        AND SiSaida.NumProc_sisai = ItemProcSi.NumProc_itsi
                                                        AND SiSaida.InsumoProc_sisai = ItemProcSi.InsumoProc_itsi
                                                        AND SiSaida.Item_sisai = ItemProcSi.Item_itsi
                                                        AND SiSaida.Prod_sisai = ItemProcSi.Prod_itsi
                                                        AND SiSaida.Contrato_sisai = ItemProcSi.Contrato_itsi
                                                        AND SiSaida.Comp_sisai = ItemProcSi.Comp_itsi
                                                        AND SiSaida.InsumoPL_sisai = ItemProcSi.InsumoPL_itsi
                                                        AND SiSaida.PLMes_sisai = ItemProcSi.PLMes_itsi
                                            WHERE  Empresa_Est = @EmpresaPar
                                                    AND PLMes_itsi = @MesPar
                                                    AND obra_est = @ObraPar 
                                                    AND ApropDataPgto_procpar = 0
                                            GROUP BY
                                                    ItemProcSI.InsumoProc_itsi,
                                                    ItemProcSI.Comp_itsi,
                                                    ItemProcSI.Item_itsi,
                                                    ItemProcSI.Prod_itsi,
                                                    Insumos.G1G2_ins,
                                                    Insumos.Tipo_ins,
                                                    Insumos.Unid_ins,
                                                    ItemProcSI.InsumoPL_itsi,
                                                    ItemProcSI.PLMes_itsi,
                                                    ItemProcSI.Preco_itsi,
                                                    ItemProcSI.NumProc_itsi,
                                                    ItemProcSI.Obra_itsi,
                                                    ItemProcSI.Contrato_itsi,
                                                    ItemProcSI.Qtde_itsi,
                                                    ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi,
                                                    Porc_itsi,
                                                    empresa_est,
                                                    obra_est,
                                                    numproc_est,
                                                    ins_est,
                                                    ValDesconto_itsi,
                                                    ValAcrescimo_itsi,
                                                    ValParcelaExcluida_itsi,
                                                    Antecipado,
                                                    TipoProc_dproc, 
                                                    ApropDataPgto_procpar
                                        ) tab
                                WHERE  qtdesiNaoAplic > 0
                                        AND valorSiNaoAplic > 0
                                ORDER BY
                                        NumProc_itsi,
                                        InsumoProc_itsi,
                                        Comp_itsi,
                                        Item_itsi,
                                        Prod_itsi,
                                        InsumoPL_itsi,
                                        PLMes_itsi,
                                        Obra_itsi,
                                        Contrato_itsi")

            ' The result is read now, because the DROP that follows removes the source table.
            estoqueTemp.loadDefaultView(sql.ToString)

            sql.Clear()
            sql.Append("DROP TABLE #festoque001")

            sQLEntity.ExecuteSql(sql.ToString)

            Return estoqueTemp.DefaultView

        Catch ex As Exception

            ' Rethrows the same exception with its original stack and adds nothing.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Turns each open item for the month into an EstoqueTemp row. Quantity items go into one list
    ''' and value items into another, and the two lists are written as separate MERGE scripts in one
    ''' execution.
    ''' </summary>
    Public Sub BuscarItensNaoAcompanhadosParaFechamento(codigoEmpresa As Integer, codigoObra As String, mesFechar As String)

        Dim itensNaoAcompanhados As UAUADODB.Recordset
        Dim insumos As New List(Of String)
        Dim itensSemAplic As New List(Of String)
        Dim scriptEstoqueTemp As New ComandosSQLNoQuery
        Dim valDofAplic As Decimal
        Dim valDofAplicZerado As Boolean
        Dim diferenca As Decimal
        Dim valorNaoAplic As Decimal
        Dim valorDifAcumulado As Decimal
        Dim preco As Decimal
        Dim proximo As String

        Try

            ' The month string is converted implicitly to the Date parameter. False keeps every
            ' stock status.
            itensNaoAcompanhados = ConsultarItensNaoAcompanhadosPorObra(codigoEmpresa, codigoObra, mesFechar, False)

            While Not itensNaoAcompanhados.EOF

                ' The key of the current group. The look-ahead below compares the next row against
                ' it to find the last row of a process and insumo.
                proximo = itensNaoAcompanhados.Fields("NumProc_itsi").Value & "-" & itensNaoAcompanhados.Fields("InsumoProc_itsi").Value

                If itensNaoAcompanhados.Fields("G1G2_ins").Value = 1 Then
                    valDofAplic = itensNaoAcompanhados.Fields("qtdesiNaoAplic").Value
                    valDofAplicZerado = False
                Else
                    valDofAplic = itensNaoAcompanhados.Fields("valorSiNaoAplic").Value
                    ' Only value rows can be flagged as zero and skipped. Quantity rows are never
                    ' flagged.
                    valDofAplicZerado = (valDofAplic = 0)
                End If

                ' Quantity rows write their open quantity with the unit price. They leave the
                ' rounding accumulator untouched.
                If itensNaoAcompanhados.Fields("G1G2_ins").Value = 1 Then
                    diferenca = valDofAplic
                    valorNaoAplic = itensNaoAcompanhados.Fields("Preco_itsi").Value
                    valorDifAcumulado = 0
                Else
                    ' Value rows are written as quantity 1 with the open value as price. That is
                    ' why diferenca is set to 1 below.
                    valorNaoAplic = valDofAplic
                    ' Collects the raw value minus Round(value, 2) for each value row of the same
                    ' process and insumo. The sum is added to the group's rounded last row, which is
                    ' rounded again, and then reset. Earlier rows of the group are only rounded.
                    valorDifAcumulado = valorDifAcumulado + Dec(valDofAplic - Math.Round(valDofAplic, 2))
                    diferenca = 1

                    ' Looks at the next row to decide whether the current row closes its group.
                    ' The cursor is moved back afterwards.
                    itensNaoAcompanhados.MoveNext()

                    ' The last row of the recordset closes its group, so the collected remainder
                    ' is added here.
                    If itensNaoAcompanhados.EOF Then
                        valorNaoAplic = Math.Round(Dec(Math.Round(valorNaoAplic, 2) + valorDifAcumulado), 2)
                        valorDifAcumulado = 0
                    Else
                        ' Example: a group with values 10.004 and 5.003. The first row collects
                        ' 0.004 and is written as 10.00. The second row brings the total to 0.007
                        ' and becomes Round(5.00 + 0.007, 2) = 5.01, so the group totals 15.01.
                        ' Math.Round uses banker's rounding.
                        If itensNaoAcompanhados.Fields("NumProc_itsi").Value & "-" & itensNaoAcompanhados.Fields("InsumoProc_itsi").Value <> proximo Then

                            valorNaoAplic = Math.Round(Dec(Math.Round(valorNaoAplic, 2) + valorDifAcumulado), 2)
                            valorDifAcumulado = 0

                        Else

                            ' Rows that are neither first nor last are only rounded. Their
                            ' remainder stays in valorDifAcumulado for the closing row.
                            valorNaoAplic = Math.Round(Dec(valorNaoAplic), 2)

                        End If
                    End If

                    ' Returns to the current row, so the field reads below and the MoveNext at the
                    ' end of the loop act on it, including when the look-ahead hit EOF.
                    itensNaoAcompanhados.MovePrevious()

                End If

                If Not valDofAplicZerado Then

                    preco = 0

                    ' Rows whose final value or unit price is zero or negative are not written.
                    ' The zero local preco feeds CompPrecoReal_tmp, and EstSai_tmp is always 0
                    ' here.
                    If valorNaoAplic > 0 Then

                        If itensNaoAcompanhados.Fields("G1G2_ins").Value = 1 Then
                            ' In MontarValuesEstoqueTemp the Item and Comp values land in the
                            ' itemPl and servico positions. diferenca and valorNaoAplic become
                            ' Qtde_tmp and Preco_tmp.
                            insumos.Add(MontarValuesEstoqueTemp(codigoEmpresa, codigoObra, itensNaoAcompanhados.Fields("Prod_itsi").Value, itensNaoAcompanhados.Fields("Contrato_itsi").Value, itensNaoAcompanhados.Fields("Item_itsi").Value, itensNaoAcompanhados.Fields("Comp_itsi").Value, itensNaoAcompanhados.Fields("InsumoPL_itsi").Value, itensNaoAcompanhados.Fields("PLMes_itsi").Value, itensNaoAcompanhados.Fields("NumProc_itsi").Value, itensNaoAcompanhados.Fields("InsumoProc_itsi").Value, diferenca, valorNaoAplic, 0, preco))
                        Else
                            itensSemAplic.Add(MontarValuesEstoqueTemp(codigoEmpresa, codigoObra, itensNaoAcompanhados.Fields("Prod_itsi").Value, itensNaoAcompanhados.Fields("Contrato_itsi").Value, itensNaoAcompanhados.Fields("Item_itsi").Value, itensNaoAcompanhados.Fields("Comp_itsi").Value, itensNaoAcompanhados.Fields("InsumoPL_itsi").Value, itensNaoAcompanhados.Fields("PLMes_itsi").Value, itensNaoAcompanhados.Fields("NumProc_itsi").Value, itensNaoAcompanhados.Fields("InsumoProc_itsi").Value, diferenca, valorNaoAplic, 0, preco))
                        End If

                    End If

                End If

                itensNaoAcompanhados.MoveNext()

            End While

            ' Value rows merge as Verba, which adds the new price to an existing Preco_tmp.
            ' Quantity rows merge as Quantidade, which adds to Qtde_tmp.
            If itensSemAplic.Count > 0 Then
                scriptEstoqueTemp.AdicionarComando(MontaMergeEstoqueTempEmLotes(itensSemAplic, EnumTipoSI.Verba))
            End If

            If insumos.Count > 0 Then
                scriptEstoqueTemp.AdicionarComando(MontaMergeEstoqueTempEmLotes(insumos, EnumTipoSI.Quantidade))
            End If

            ' Runs the value script and then the quantity script, in the order they were added.
            scriptEstoqueTemp.ExecutarComandos("EstoqueTemp", True)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Adds one row to EstoqueTemp, or adds to the row that matches its full key. A COUNT on the
    ''' key decides between INSERT and UPDATE. The count and the write are separate statements.
    ''' </summary>
    Public Sub InserirEstoqueTempoAutomaticoAcompanhamento(empresa As Integer, obra As String, produto As Integer, contrato As Integer, itemPl As String, servico As String, insumoPl As String, mesPl As String, numeroProcesso As Integer, insumoProc As String, quantidade As Decimal, preco As Decimal, tipoSI As Byte, EstoqSaida As Byte, composicaoReal As Decimal)

        Try

            Dim estoqueTemp As New Repositorio.EstoqueTemp
            Dim sql As New Text.StringBuilder
            Dim sQLEntity As New DAL.SqlClientEntity
            Dim campo As String = ""
            Dim wherePK As New System.Text.StringBuilder

            ' The eleven key columns, covering company, work, item, month, comp, product,
            ' contract, insumo, process, process insumo and entry/exit flag. The same clause is
            ' used for both the count and the UPDATE. mesPl is parsed with DateTime.Parse and
            ' rewritten as MM/dd/yyyy, so a string that cannot be parsed throws before any SQL
            ' runs.
            wherePK.Append(String.Format(" WHERE Empresa_tmp = {0}
                                        AND Obra_tmp = '{1}'
                                        AND Item_tmp = '{2}'
                                        AND Mes_tmp = '{3}'
                                        AND Comp_tmp = '{4}'
                                        AND Prod_tmp = {5}
                                        AND Contrato_tmp = {6}
                                        AND Ins_tmp  = '{7}'
                                        AND NumProc_tmp = {8}
                                        AND InsumoProc_tmp = '{9}'
                                        AND EstSai_tmp = {10}",
            empresa,
            EscaparAspasSql(obra),
            EscaparAspasSql(itemPl),
            DateTime.Parse(mesPl).ToString("MM/dd/yyyy"),
            EscaparAspasSql(servico),
            produto,
            contrato,
            EscaparAspasSql(insumoPl),
            numeroProcesso,
            EscaparAspasSql(insumoProc),
            EstoqSaida))

            estoqueTemp.loadDefaultView("SELECT COUNT(1) Cont FROM EstoqueTemp " & wherePK.ToString)

            If estoqueTemp.GetColumn("Cont") = 0 Then
                ' Str writes decimals with a period and a leading space for non-negative values,
                ' for example " 12.5". That keeps the numeric literals valid SQL regardless of the
                ' regional decimal separator.
                sql.Append(String.Format("INSERT INTO EstoqueTemp(Empresa_tmp, Obra_tmp, Item_tmp, Mes_tmp, Comp_tmp, Prod_tmp, Contrato_tmp, 
                                              Ins_tmp, NumProc_tmp, InsumoProc_tmp, EstSai_tmp, Qtde_tmp, Preco_tmp, CompPrecoReal_tmp)
                                  VALUES({0}, '{1}', '{2}', '{3}', '{4}', 
                                         {5}, {6}, '{7}', {8}, '{9}', {10}, 
                                         {11}, {12}, {13})",
                empresa,
                EscaparAspasSql(obra),
                EscaparAspasSql(itemPl),
                DateTime.Parse(mesPl).ToString("MM/dd/yyyy"),
                EscaparAspasSql(servico),
                produto,
                contrato,
                EscaparAspasSql(insumoPl),
                numeroProcesso,
                EscaparAspasSql(insumoProc),
                EstoqSaida,
                Str(quantidade).ToString(),
                Str(preco).ToString(),
                Str(composicaoReal).ToString
                ))

                sQLEntity.ExecuteSql(sql.ToString)
            Else

                ' tipoSI 1 adds to the quantity, and any other value adds to the price. An
                ' existing row's CompPrecoReal_tmp is never changed; it is set only on insert.
                If tipoSI = 1 Then
                    campo = " SET Qtde_tmp = Qtde_tmp + " & Str(quantidade).ToString
                Else
                    campo = " SET Preco_tmp = Preco_tmp + " & Str(preco).ToString
                End If

                sql.Append(String.Format(" UPDATE EstoqueTemp {0} {1}", campo, wherePK.ToString))

                sQLEntity.ExecuteSql(sql.ToString)

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Joins the preformatted value tuples into one MERGE statement per batch of up to 1000 rows
    ''' and concatenates the statements into a single script. A key that is already present has its
    ''' quantity or price increased according to tipoSI. A new key is inserted with all fourteen
    ''' columns. An empty list returns an empty string.
    ''' </summary>
    Private Function MontaMergeEstoqueTempEmLotes(listaCMDSqlEstoqueTemp As List(Of String), tipoSI As EnumTipoSI) As String
        Dim tamLote As Integer = 1000
        Dim totalInserts As Integer = listaCMDSqlEstoqueTemp.Count
        Dim insertIntoColumns As String = "Empresa_tmp, Obra_tmp, Item_tmp, Mes_tmp, Comp_tmp, Prod_tmp, Contrato_tmp, Ins_tmp, NumProc_tmp, InsumoProc_tmp, EstSai_tmp, Qtde_tmp, Preco_tmp, CompPrecoReal_tmp"
        Dim multiLine As String
        Dim scriptMergeEstoqueTemp As String = String.Empty
        Try

            Dim listaItemsProcessed As List(Of String)

            ' For 2500 tuples, i takes 0, 1000 and 2000, with batch sizes 1000, 1000 and 500,
            ' giving three MERGE statements.
            For i As Integer = 0 To totalInserts - 1 Step tamLote
                Dim qtdItens = Math.Min(tamLote, totalInserts - i)

                listaItemsProcessed = listaCMDSqlEstoqueTemp.Skip(i).Take(qtdItens).ToList()

                If listaItemsProcessed.Count > 0 Then

                    multiLine = String.Join(",", listaItemsProcessed)

                    ' Each statement ends with ";" so that the concatenated statements run one
                    ' after another. Duplicate keys within one batch make SQL Server reject the
                    ' MERGE when the target row exists. A key repeated in a later batch is matched
                    ' and added to, because by then the earlier batch has inserted it.
                    scriptMergeEstoqueTemp &= $" MERGE INTO EstoqueTemp AS Target
                                       USING (
                                           VALUES {multiLine}
                                       ) AS Source ({insertIntoColumns})
                                       ON Target.Empresa_tmp = Source.Empresa_tmp
                                          AND Target.Obra_tmp = Source.Obra_tmp
                                          AND Target.Item_tmp = Source.Item_tmp
                                          AND Target.Mes_tmp = Source.Mes_tmp
                                          AND Target.Comp_tmp = Source.Comp_tmp
                                          AND Target.Prod_tmp = Source.Prod_tmp
                                          AND Target.Contrato_tmp  = Source.Contrato_tmp
                                          AND Target.Ins_tmp = Source.Ins_tmp
                                          AND Target.NumProc_tmp = Source.NumProc_tmp
                                          AND Target.InsumoProc_tmp = Source.InsumoProc_tmp
                                          AND Target.EstSai_tmp = Source.EstSai_tmp
                                       WHEN MATCHED THEN
                                           {If(tipoSI = EnumTipoSI.Quantidade, "UPDATE SET Qtde_tmp = Target.Qtde_tmp + Source.Qtde_tmp", "UPDATE SET Preco_tmp = Target.Preco_tmp + Source.Preco_tmp")}
                                       WHEN NOT MATCHED THEN
                                           INSERT ({insertIntoColumns}) VALUES (
                                               Source.Empresa_tmp, Source.Obra_tmp, Source.Item_tmp, Source.Mes_tmp, Source.Comp_tmp, Source.Prod_tmp, Source.Contrato_tmp, Source.Ins_tmp, Source.NumProc_tmp, Source.InsumoProc_tmp, Source.EstSai_tmp, Source.Qtde_tmp, Source.Preco_tmp, Source.CompPrecoReal_tmp
                                           );"
                End If

            Next

            Return scriptMergeEstoqueTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formats one row as a parenthesized tuple in the column order of
    ''' MontaMergeEstoqueTempEmLotes. Text values are quoted with their quotes doubled, and the
    ''' month is parsed and written as MM/dd/yyyy. Numbers go through Str so they use a period as
    ''' the decimal separator. A month that cannot be parsed throws here.
    ''' </summary>
    Private Function MontarValuesEstoqueTemp(empresa As Integer, obra As String, produto As Integer, contrato As Integer, itemPl As String, servico As String, insumoPl As String, mesPl As String, numeroProcesso As Integer, insumoProc As String, quantidade As Decimal, preco As Decimal, EstoqSaida As Byte, composicaoReal As Decimal) As String

        Try

            Return String.Format("({0}, '{1}', '{2}', '{3:MM/dd/yyyy}', '{4}', {5}, {6}, '{7}', {8}, '{9}', {10}, {11}, {12}, {13})",
                    empresa,
                    EscaparAspasSql(obra),
                    EscaparAspasSql(itemPl),
                    DateTime.Parse(mesPl),
                    EscaparAspasSql(servico),
                    produto,
                    contrato,
                    EscaparAspasSql(insumoPl),
                    numeroProcesso,
                    EscaparAspasSql(insumoProc),
                    EstoqSaida,
                    Str(quantidade).ToString,
                    Str(preco).ToString,
                    Str(composicaoReal).ToString)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its SQL string literal, for example a'b
    ''' becomes a''b. Nothing is passed through as Nothing, which the string formatting then writes
    ''' as an empty literal.
    ''' </summary>
    Private Shared Function EscaparAspasSql(valor As String) As String
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function


    ''' <summary>
    ''' Consulta Insumo para Procedimento com estoque
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da empresa</param>
    ''' <param name="codigoObra">Codigo da obra</param>
    ''' <param name="mesFechar">Mes que sera fechado PLMesPar</param>
    ''' <returns>Lista de itens do processo</returns>
    <Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarInsumoProcComEstoqueTemp(codigoEmpresa As Integer, codigoObra As String, mesFechar As Date) As List(Of Repositorio.Itens_ProcInfo)
        Try

            Dim landProc As New List(Of Repositorio.Itens_ProcInfo)
            Dim itensProc As New Repositorio.Itens_Proc
            Dim sql As New Text.StringBuilder

            ' With the inner join, an Itens_Proc row appears once for each ItemProcSI row of the
            ' month that shares its company, work, process and insumo. Processes with no item rows
            ' for that month are left out.
            sql.Append($"DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {codigoEmpresa};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{EscaparAspasSql(codigoObra)}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{mesFechar.ToString("MM/dd/yyyy")}';
                                SELECT Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.CodInsProc_Item, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, 
	                                   Itens_Proc.UnidProc_Item, Itens_Proc.SubTotal_Item, Itens_Proc.ValDiferenca_Item, Itens_Proc.NumProc_Item
                                  FROM Itens_Proc 
	                        INNER JOIN ItemProcSI
                                   ON  ItemProcSI.InsumoProc_itsi = Itens_Proc.CodInsProc_Item
                                   AND ItemProcSI.Obra_itsi = Itens_Proc.ObraProc_Item
                                   AND ItemProcSI.NumProc_itsi = Itens_Proc.NumProc_Item
                                   AND ItemProcSI.Empresa_itsi = Itens_Proc.Empresa_item
                                 WHERE Empresa_itsi = @EmpresaPar
	                               AND Obra_itsi = @ObraPar
	                               AND PLMes_itsi = @MesPar")

            itensProc.loadDefaultView(sql.ToString)

            ' Maps the loaded rows into Itens_ProcInfo objects. No rows gives an empty list.
            landProc = itensProc.GetToList(Of Repositorio.Itens_ProcInfo)()

            Return landProc

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
