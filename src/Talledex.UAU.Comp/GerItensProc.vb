' Reads and writes purchase-process item rows in Itens_Proc for the COM-visible GerItensProc
' class. Most methods build SQL text with String.Format and run it through the repository
' entities' Load or loadDefaultView, and the upsert runs through DAL.SqlClientEntity. String
' values go inside quoted literals with their single quotes doubled. Comma-separated process lists
' pass through ListaNumerosProcesso, which re-emits them as parsed integers before they reach an
' IN list or comparison. No state is kept between calls: each method creates its own entity and
' only rethrows errors, and ConsultarItensDeProcessosVinculoPL returns SQL text instead of running
' it.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerItensProc

#Region "Métodos Públicos"

    Public Function GravarItensProc(ByVal infoItensProc As Itens_ProcInfo) As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao
        Dim sSQL As String = String.Empty

        Dim oSqlExec As New DAL.SqlClientEntity

        Try

            ' Str always uses a period as the decimal separator whatever the current culture, so
            ' the numbers stay valid SQL literals. Positive values get a leading space, which the
            ' SQL ignores. Placeholders 3 to 6 and 7 to 10 repeat the same four key values, once
            ' for the UPDATE filter and once for the INSERT.
            sSQL = String.Format("UPDATE Itens_Proc
                        SET QtdeProc_Item = {0},
	                        ValUnitProc_Item = {1},
	                        ValDiferenca_Item = {2}
                      WHERE Empresa_item = {3} 
                        AND NumProc_Item = {4} 
                        AND ObraProc_Item = '{5}'
                        AND CodInsProc_Item = '{6}'
                      IF @@ROWCOUNT = 0 
                        INSERT INTO Itens_Proc
                        (
	                        Empresa_item,
	                        NumProc_Item,
	                        ObraProc_Item,
	                        CodInsProc_Item,
	                        NumCotProc_Item,
	                        QtdeProc_Item,
	                        ValUnitProc_Item,
	                        CapInsProc_Item,
                            CategMovFin_Item,
	                        UnidProc_Item,
	                        ValDiferenca_Item,
	                        ItemContProc_Item
                        )
                        VALUES
                        (
	                        {7},
	                        {8},
	                        '{9}',
	                        '{10}',
	                        {11},
	                        {12},
	                        {13},
	                        '{14}',
                            {15} ,
	                        '{16}',
	                        {17},
	                        {18} 
                        )",
                        Str(infoItensProc.QtdeProc_Item),
                        Str(infoItensProc.ValUnitProc_Item),
                        Str(infoItensProc.ValDiferenca_Item),
                        infoItensProc.Empresa_item,
                        infoItensProc.NumProc_Item,
                        Replace(infoItensProc.ObraProc_Item, "'", "''"),
                        Replace(infoItensProc.CodInsProc_Item, "'", "''"),
                        infoItensProc.Empresa_item,
                        infoItensProc.NumProc_Item,
                        Replace(infoItensProc.ObraProc_Item, "'", "''"),
                        Replace(infoItensProc.CodInsProc_Item, "'", "''"),
                        infoItensProc.NumCotProc_Item,
                        Str(infoItensProc.QtdeProc_Item),
                        Str(infoItensProc.ValUnitProc_Item),
                        Replace(infoItensProc.CapInsProc_Item, "'", "''"),
                        If(infoItensProc.IsColumnNull("CategMovFin_Item"), "NULL", "'" & Replace(infoItensProc.CategMovFin_Item, "'", "''") & "'"),
                        Replace(infoItensProc.UnidProc_Item, "'", "''"),
                        Str(infoItensProc.ValDiferenca_Item),
                        If(infoItensProc.IsColumnNull("ItemContProc_Item"), "NULL", CObj(infoItensProc.ItemContProc_Item)))

            oSqlExec.ExecuteSql(sSQL)
            resultadoExec.Sucesso = True

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets all four key values on the entity's Where filter before Load. When nothing matches, the
    ''' returned entity is empty rather than Nothing.
    ''' </summary>
    Public Function ConsultarItensProcPorChave(ByVal Empresa As Integer,
                                               ByVal NumeroProcesso As Integer,
                                               ByVal Obra As String,
                                               ByVal CodigoInsumo As String) As Itens_Proc

        Dim itemProc As New Itens_Proc

        Try

            With itemProc
                .Where.Empresa_item.Value = Empresa
                .Where.NumProc_Item.Value = NumeroProcesso
                .Where.ObraProc_Item.Value = Obra
                .Where.CodInsProc_Item.Value = CodigoInsumo
                .Query.Load()
            End With

            Return itemProc

        Catch ex As Exception
            Throw
        End Try


    End Function

    Public Function ConsultarCategMovFinGeral(ByVal Empresa As Integer,
                                              ByVal NumeroProcesso As Integer,
                                              ByVal Obra As String) As String
        Dim itemProc As New Itens_Proc
        ' Marks that no row has been seen yet. With no rows the loop never runs and "-1" is
        ' returned, so callers must tell it apart from a real category.
        Dim categoriaProc As String = "-1"

        Try

            With itemProc
                .Where.Empresa_item.Value = Empresa
                .Where.NumProc_Item.Value = NumeroProcesso
                .Where.ObraProc_Item.Value = Obra
                .Query.Load()
            End With

            ' Verifica se encontrou algum registro
            For Each item As Itens_ProcInfo In itemProc.GetToList(Of Itens_ProcInfo)()

                ' Se mais de uma linha deu -1, Mais de 1 registro, então não deu pra ter uma categoria geral, retorna nulo
                If categoriaProc = "-1" OrElse item.CategMovFin_Item = categoriaProc Then
                    ' The first row sets the category and each later row must equal it. Example: A
                    ' then A returns A, while A then B returns Nothing at the second row.
                    categoriaProc = item.CategMovFin_Item
                Else
                    Return Nothing
                End If

            Next

            ' Retorna categoria da movimentação financeira do processo
            Return categoriaProc

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns the item only if no FEstoque row shares its company, site, process and input code.
    ''' The LEFT JOIN leaves FEstoque columns null for unmatched items, and the IS NULL filter keeps
    ''' just those rows. GROUP BY collapses repeats to one row per code, quantity and unit value,
    ''' and only these three columns are loaded.
    ''' </summary>
    Public Function ConsultarItensProcPorChaveSemFEstoque(ByVal Empresa As Integer,
                                                          ByVal NumeroProcesso As Integer,
                                                          ByVal Obra As String,
                                                          ByVal CodigoInsumo As String) As Itens_Proc
        Dim itemProc As New Itens_Proc

        Try

            itemProc.loadDefaultView(String.Format("SELECT Itens_Proc.CodInsProc_Item, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item 
                                             FROM Itens_Proc 
                                             LEFT JOIN FEstoque 
                                             ON FEstoque.Empresa_est = Itens_Proc.Empresa_item
                                             AND FEstoque.Obra_Est = Itens_Proc.ObraProc_Item
                                             AND FEstoque.NumProc_Est = Itens_Proc.NumProc_Item
                                             AND FEstoque.Ins_Est = Itens_Proc.CodInsProc_Item
                                             WHERE Itens_Proc.Empresa_item = {0}
                                             AND Itens_Proc.ObraProc_Item = '{1}' 
                                             AND Itens_Proc.NumProc_Item = {2} 
                                             AND Itens_Proc.CodInsProc_Item = '{3}'
                                             AND FEstoque.Empresa_est IS NULL
                                             GROUP BY Itens_Proc.CodInsProc_Item, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item", Empresa, Replace(Obra, "'", "''"), NumeroProcesso, Replace(CodigoInsumo, "'", "''")))

            Return itemProc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The Using block disposes the entity even when Delete throws.
    ''' </summary>
    Public Sub ExcluirItensProc(ByVal infoItensProc As Itens_ProcInfo)

        Try

            Using itemProc As New Itens_Proc
                itemProc.Delete(infoItensProc)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The key list goes to fn_ListEmpObrNum as one string with ',' as separator. The function's
    ''' Empresa, Obra and Numero columns then select the process items. Items whose CAP code or
    ''' input code has no match in CAP or InsumosGeral are dropped by the inner joins.
    ''' </summary>
    Public Function ConsultarCapItensProcessoPorFuncaoListaProcesso(ByVal chaveListaProcessos As String) As Itens_Proc

        Try
            Dim itensProc As New Itens_Proc
            Dim sSqlSb As New System.Text.StringBuilder

            With sSqlSb
                .Append(" SELECT Itens_Proc.CapInsProc_Item, CAP.Desc_cger, Itens_Proc.CodInsProc_Item, InsumosGeral.Descr_ins,")
                .Append("   Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item")
                .Append(" FROM Itens_Proc")
                .Append("  INNER JOIN fn_ListEmpObrNum('" + Replace(chaveListaProcessos, "'", "''") + "', ',') AS listEmpObraProc ")
                .Append("    ON listEmpObraProc.Empresa = Empresa_item")
                .Append("    AND listEmpObraProc.Obra = ObraProc_Item")
                .Append("    AND listEmpObraProc.Numero = NumProc_Item")
                .Append(" INNER JOIN CAP ON Codigo_cger = Itens_Proc.CapInsProc_Item")
                .Append(" INNER JOIN InsumosGeral ON Cod_ins = CodInsProc_Item")
                itensProc.loadDefaultView(.ToString())
            End With

            Return itensProc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The inner query gives one row per type, input and distinct CAP. The outer query counts those
    ''' rows per type and input and keeps counts above one, so each result row is an input with more
    ''' than one CAP among the listed processes. Example: input X in process 5 with CAP 1 and in
    ''' process 7 with CAP 2 gives TotalReg 2 and Processo 7, the highest number.
    ''' </summary>
    Public Function ConsultarItensDeProcessosCAPDiferentes(empresa As Short, obra As String, processos As String) As Itens_Proc

        Try

            Dim sSqlSb As New System.Text.StringBuilder
            Dim itensProc As New Itens_Proc

            sSqlSb.Append(String.Format("SELECT TipoProc_dproc, MAX(Processo) AS Processo, CodInsProc_item, COUNT(*) AS TotalReg 
                           FROM (SELECT TipoProc_dproc, MAX(NumProc_item) As Processo, CodInsProc_item, CapInsProc_Item 
                                   FROM Itens_Proc
                             INNER JOIN vwDadosProc
                                     ON Empresa_dproc = Empresa_item AND Obra_dproc = ObraProc_item AND NumProc_dproc = NumProc_item 
                                  WHERE Empresa_item = {0}
                                    AND ObraProc_item = '{1}'
                                    AND NumProc_item IN ({2})
                               GROUP BY TipoProc_dproc, CodInsProc_item, CapInsProc_Item) AS Resultado
                               GROUP BY TipoProc_dproc, CodInsProc_item
                               HAVING COUNT(*) > 1 ", empresa, Replace(obra, "'", "''"), ListaNumerosProcesso(processos)))

            itensProc.loadDefaultView(sSqlSb.ToString())

            Return itensProc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same shape as the CAP check but grouped by unit value, so each row is an input with more
    ''' than one unit price among the listed processes of one type.
    ''' </summary>
    Public Function ConsultarItensDeProcessosPrecosDiferentes(empresa As Short, obra As String, processos As String) As Itens_Proc

        Try

            Dim sSqlSb As New System.Text.StringBuilder
            Dim itensProc As New Itens_Proc

            sSqlSb.Append(String.Format("SELECT TipoProc_dproc, MAX(Processo) AS Processo, CodInsProc_item, COUNT(*) AS TotalReg 
                           FROM (SELECT TipoProc_dproc, MAX(NumProc_item) As Processo, CodInsProc_item, ValUnitProc_Item 
                                   FROM Itens_Proc
                             INNER JOIN vwDadosProc
                                     ON Empresa_dproc = Empresa_item AND Obra_dproc = ObraProc_item AND NumProc_dproc = NumProc_item 
                                  WHERE Empresa_item = {0}
                                    AND ObraProc_item = '{1}'
                                    AND NumProc_item IN ({2})
                               GROUP BY TipoProc_dproc, CodInsProc_item, ValUnitProc_Item) AS Resultado
                               GROUP BY TipoProc_dproc, CodInsProc_item
                               HAVING COUNT(*) > 1 ", empresa, Replace(obra, "'", "''"), ListaNumerosProcesso(processos)))

            itensProc.loadDefaultView(sSqlSb.ToString())

            Return itensProc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds and returns the SQL text without running it. Only origem 2 and 6 have queries, and
    ''' any other value returns an empty string. processo is compared with =, so it is expected to
    ''' hold one number. ListaNumerosProcesso still parses it and throws on text that is not an
    ''' integer.
    ''' </summary>
    Public Function ConsultarItensDeProcessosVinculoPL(empresa As Short, obra As String, processo As String, origem As Byte) As String

        Dim sSqlSb As New System.Text.StringBuilder

        Try

            Select Case origem
                Case 2
                    ' The description takes the InsumosGeral text and falls back to Composicoes
                    ' when that text is empty or missing. It ends as an empty string when both are
                    ' absent. The constant columns 0, empresa and obra fill the remaining result
                    ' positions.
                    sSqlSb.Append(String.Format("SELECT CodInsProc_item, COALESCE((CASE WHEN COALESCE(InsumosGeral.Descr_ins,'') = '' THEN Composicoes.Descr_comp ELSE InsumosGeral.Descr_ins END),'') as Descricao,
                                        UnidProc_item, QtdeProc_item, ValUnitProc_item, 0,
                                        ValDiferenca_Item, NumProc_Item, {0}, '{1}'
                                 FROM Itens_Proc
                                 LEFT JOIN InsumosGeral
                                 ON InsumosGeral.Cod_ins = Itens_Proc.CodInsProc_item
                                 LEFT JOIN Composicoes
                                 ON Composicoes.Cod_comp = Itens_Proc.CodInsProc_item
                                 WHERE Empresa_Item = {2}
                                 AND ObraProc_item = '{3}'
                                 AND NumProc_item = {4} ", empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"), ListaNumerosProcesso(processo)))

                Case 6
                    ' Subtracts from each item the requisition quantities reached through Saida
                    ' and ItensRequisicoes, grouped so the sum is per item. The outer filter keeps
                    ' only items with quantity left. Example: QtdeProc 10 with requisitions of 3
                    ' and 4 gives 3, and with 10 requisitioned the item is dropped.
                    sSqlSb.Append(String.Format("SELECT * 
                                 FROM (
                                     SELECT CodInsProc_item, COALESCE((CASE WHEN COALESCE(InsumosGeral.Descr_ins,'') = '' THEN Composicoes.Descr_comp ELSE InsumosGeral.Descr_ins END),'') as Descricao,
                                            UnidProc_item, QtdeProc_item - SUM(COALESCE(Qtde_ireq, 0)) AS QtdeProc_item, ValUnitProc_item, 0 AS Tipo,
                                            ValDiferenca_Item, NumProc_Item, {0} AS Empresa, '{1}' AS Obra
                                     FROM Itens_Proc
                                     LEFT JOIN InsumosGeral ON InsumosGeral.Cod_ins = Itens_Proc.CodInsProc_item
                                     LEFT JOIN Composicoes ON Composicoes.Cod_comp = Itens_Proc.CodInsProc_item 
                                     LEFT JOIN Saida ON Empresa_sai = Empresa_item 
                                     AND Obra_sai = ObraProc_Item
                                     AND NumProc_sai = NumProc_Item
                                     AND ins_sai = CodInsProc_Item
                                     LEFT JOIN Itensrequisicoes ON ItensRequisicoes.Empresa_ireq = Saida.Empresa_sai
                                     AND ItensRequisicoes.NumProc_ireq = Saida.NumProc_sai
                                     AND ItensRequisicoes.NumRequisicao_ireq  = Saida.NumRequisicao_Sai
                                     AND ItensRequisicoes.NumEst_ireq = Saida.NumSai_sai
                                     AND ItensRequisicoes.Ins_ireq = saida.Ins_sai
                                     WHERE Empresa_Item = {2}
                                     AND ObraProc_item = '{3} '
                                     AND NumProc_item =  {4}
                                     GROUP BY CodInsProc_item, COALESCE((CASE WHEN COALESCE(InsumosGeral.Descr_ins, '') = '' THEN Composicoes.Descr_comp Else InsumosGeral.Descr_ins END),''),
                                     UnidProc_Item , QtdeProc_Item, ValUnitProc_Item, ValDiferenca_Item, NumProc_Item ) AS TabAux
                                 WHERE QtdeProc_item > 0 ", empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"), ListaNumerosProcesso(processo)))

            End Select

            Return sSqlSb.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the difference between pricing the whole delivered quantity at once and pricing each
    ''' delivery separately, with each product rounded to two decimals. Example: preco 0.333 with
    ''' three deliveries of 1 gives 1.00 for the total of 3. The three separate products are 0.33
    ''' each, 0.99 in all, so the result is 0.01.
    ''' </summary>
    Public Function CalcularValDifItensProc(empresa As Short, cotacao As Integer, codFornecedor As Integer, condPagto As Integer, codItem As String, preco As Double) As Double

        Try
            Dim sSqlSb As New System.Text.StringBuilder
            Dim sSqlCallSb As New System.Text.StringBuilder
            Dim itensEntregas As New ItensEntrega

            Dim qtdeTotalEntrega As Double
            Dim precoXQtdeTotalEntrega As Double

            ' This FROM and WHERE clause filters deliveries by company, quotation, supplier,
            ' payment condition and item code. Both queries reuse it, so they see the same rows.
            sSqlCallSb.Append(String.Format(" FROM ItensEntrega
                               WHERE Empresa_ItensEnt = {0}
                               AND NumCot_ItensEnt = {1}
                               AND CodForn_ItensEnt = {2}
                               AND CondPag_ItensEnt = {3}
                               AND CodServ_ItensEnt = '{4}' ", empresa, cotacao, codFornecedor, condPagto, Replace(codItem, "'", "''")))

            ' Consulta quantidade entregue 
            sSqlSb.Append(String.Format("SELECT SUM(ItensEntrega.Qtde_ItensEnt) AS qtdeTotalEntrega {0} ", sSqlCallSb))
            itensEntregas.loadDefaultView(sSqlSb.ToString())

            ' When the view has no row, qtdeTotalEntrega stays 0.
            If Not itensEntregas.DefaultView.EOF Then
                qtdeTotalEntrega = CDbl(itensEntregas.GetColumn("qtdeTotalEntrega"))
            End If

            ' Cleared so the second query does not append to the first.
            sSqlSb.Clear()
            sSqlSb.Append(String.Format("SELECT Qtde_ItensEnt, NumEnt_ItensEnt {0} ", sSqlCallSb))
            itensEntregas.loadDefaultView(sSqlSb.ToString())

            ' Multiplica preco unitário pela quantidade 
            While Not itensEntregas.DefaultView.EOF
                ' Format rounds to two decimals and returns a string, which is converted back to
                ' Double for the addition using the current culture. Rounding happens per
                ' delivery, before summing.
                precoXQtdeTotalEntrega = precoXQtdeTotalEntrega + Format((itensEntregas.GetColumn("Qtde_ItensEnt") * preco), "###,###,###,###,##0.00")
                itensEntregas.MoveNext()
            End While

            ' Subtrai Preco Unitario x Qtde total Entregue pela multiplicaçao da quantidade de entrada e no preço Unitário.
            Return Format((Format(preco * qtdeTotalEntrega, "###,###,###,###,##0.00") - precoXQtdeTotalEntrega), "###,###,###,###,##0.00")

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Parses each comma-separated part as an integer with the invariant culture and joins the
    ''' parts back with commas, so only digits and minus signs reach the SQL. Example: " 3, 10"
    ''' gives "3,10". An empty part, as in "1,,2" or an empty string, throws FormatException.
    ''' </summary>
    Private Function ListaNumerosProcesso(ByVal processos As String) As String
        Dim numeros As New System.Collections.Generic.List(Of String)
        For Each parte As String In processos.Split(","c)
            numeros.Add(Integer.Parse(parte.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

End Class
