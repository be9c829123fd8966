' Looks up payment processes, their parameters and the latest purchase prices of an input. Each
' method either builds the SQL through the DAL's query objects or writes it as literal text, then
' loads the rows into the entity it returns. Several methods generate part of the text from a
' query object and append hand-written clauses, or join two generated SELECTs with UNION, before a
' single loadDefaultView call runs the whole string. Processes are read from two sources,
' Dados_Proc with its Parc_Proc installments and ContasPagas, and several methods merge both. Each
' method creates its own entity instances, so calls share no state, and every Catch just rethrows.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.BusinessEntityExtensions
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio


Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns the process document type, trying Dados_Proc first and falling back to ContasPagas;
    ''' -1 means neither source has the key.
    ''' </summary>
    Public Function ConsultaTipoOrigemProcessoPagamentoPorChave(ByVal Empresa As Integer, Obra As String, Processo As Integer) As Integer
        Try
            Dim dadosProcesso As Dados_Proc = New Dados_Proc()
            Dim Proc_Pago As ContasPagas = New ContasPagas()
            Dim dadosProcInfo As Dados_ProcInfo = New Dados_ProcInfo()

            ' A Dados_Proc row wins even when the same key also exists in ContasPagas, so the
            ' ContasPagas query runs only when this lookup comes back empty.
            dadosProcesso = ConsultarDadosProcPorChave(Empresa, Obra, Processo)
            If dadosProcesso.RowCount > 0 Then
                Return dadosProcesso.GetInfoData.TipoDoc_Proc
            End If

            ' Queries ContasPagas with StatusContasPagas.Ambos and 0, and when rows come back
            ' returns TipoProc_Pag as read from the loaded entity.
            Proc_Pago = ConsultarContasPagas(Empresa, Obra, Processo, StatusContasPagas.Ambos, 0)
            If Proc_Pago.RowCount > 0 Then
                Return Proc_Pago.TipoProc_Pag
            End If

            Return -1
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a row matches the process, has Conf_Proc or ConfProc_Pag containing
    ''' Q, and has an Adiantamento_ProcPar value that converts to False; no row, or a value that
    ''' converts to True, gives False.
    ''' </summary>
    Public Function ValidarConfirmacaoQuantidadeProcessoETipoAntecipadoPorProcesso(ByVal Empresa As Integer, Obra As String, Processo As Integer) As Boolean
        Try
            Dim DadosProcParam As DadosProcParam = New DadosProcParam
            ' Both variables refer to the same object, so the RowCount and GetColumn checks below
            ' see the rows loaded through objDadosProcParam.
            Dim objDadosProcParam As DadosProcParam = DadosProcParam

            objDadosProcParam.Query.AddResultColumn("Adiantamento_ProcPar")
            ' Each join matches company, obra and process number, the same three keys that the
            ' Where values below filter on.
            objDadosProcParam.Joins.Add("Parc_Proc", JoinParameter.enumJoinType.RIGHT)
            objDadosProcParam.Joins("Parc_Proc").Empresa_ProcPar.JoinColumn = "Empresa_proc"
            objDadosProcParam.Joins("Parc_Proc").Obra_ProcPar.JoinColumn = "Obra_Proc"
            objDadosProcParam.Joins("Parc_Proc").NumProc_ProcPar.JoinColumn = "Num_Proc"

            objDadosProcParam.Joins.Add("ContasPagas", JoinParameter.enumJoinType.RIGHT)
            objDadosProcParam.Joins("ContasPagas").Empresa_ProcPar.JoinColumn = "Empresa_pag"
            objDadosProcParam.Joins("ContasPagas").Obra_ProcPar.JoinColumn = "ObraProc_Pag"
            objDadosProcParam.Joins("ContasPagas").NumProc_ProcPar.JoinColumn = "NumProc_Pag"

            objDadosProcParam.Where.Empresa_ProcPar.Value = Empresa
            objDadosProcParam.Where.Obra_ProcPar.Value = Obra
            objDadosProcParam.Where.NumProc_ProcPar.Value = Processo

            ' The opening parenthesis is embedded in the column text and closed by
            ' CloseParenthesis, which makes the two LIKE tests one OR group; without it the OR
            ' would bind looser than the key filters and let rows of other processes through.
            objDadosProcParam.Query.AddWhereParemeter(Conj.NULL, "(Conf_Proc ", SqlDbType.VarChar, WhereParameter.Operand.LIKE, "%Q%")
            objDadosProcParam.Query.AddWhereParemeter(Conj.OR_, " ConfProc_Pag ", SqlDbType.VarChar, WhereParameter.Operand.LIKE, "%Q%")
            objDadosProcParam.Query.CloseParenthesis()


            ' Grouping by Adiantamento_ProcPar and Conf_Proc collapses repeats produced by the
            ' joins; the result can still hold more than one row when those values differ, and
            ' only the value GetColumn returns is tested.
            objDadosProcParam.Query.AddGroupBy("Adiantamento_ProcPar")
            objDadosProcParam.Query.AddGroupBy("Conf_Proc")
            objDadosProcParam.Query.Load()

            ' Example: a matching row whose Adiantamento_ProcPar is 0 converts to False and
            ' returns True, while one with 1 returns False.
            If DadosProcParam.RowCount > 0 Then
                If CBool(DadosProcParam.GetColumn("Adiantamento_ProcPar")) Then
                    Return False
                Else
                    Return True
                End If
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, for one input, the suppliers and prices of its most recent purchase order items,
    ''' cheapest first; companies are limited to those of a general quotation, to a comma list of
    ''' codes, or not at all when todasEmpresas is True.
    ''' </summary>
    Function ConsultarDadosUltimaCompraInsumo(empresa As String, insumo As String, cotacaoGeral As Integer, Optional todasEmpresas As Boolean = False) As OrdemCompra
        Dim objOrdemCompra As New OrdemCompra
        Dim sql As New Text.StringBuilder
        Dim sqlEmpresasCotacao As New Text.StringBuilder

        Try
            With objOrdemCompra
                ' The select list and the joins to ItensOrdemCompra and Pessoas come from the
                ' query object; the supplier column shows NomeFant_Pes unless it is null or empty,
                ' and otherwise falls back to nome_pes.
                .Query.AddResultExpression("CodInsumo_Ioc", "Insumo")
                .Query.AddResultColumn("CodForn_Ocp", "CodFornecedor")
                .Query.AddResultExpression("(CASE COALESCE(Pessoas.NomeFant_Pes,'') WHEN '' THEN Pessoas.nome_pes ELSE Pessoas.NomeFant_Pes END)", "Fornecedor")
                .Query.AddResultExpression("MAX(DataGer_Ocp)", "Data")
                .Query.AddResultExpression("MIN(Preco_Ioc)", "Preco")

                .Joins.Add("ItensOrdemCompra", JoinParameter.enumJoinType.Inner)
                .Joins("ItensOrdemCompra").NumeroOC_Ocp.JoinColumn = "NumeroOC_Ioc"
                .Joins("ItensOrdemCompra").Empresa_Ocp.JoinColumn = "Empresa_Ioc"
                .Joins("ItensOrdemCompra").Obra_Ocp.JoinColumn = "Obra_Ioc"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodForn_Ocp.JoinColumn = "Cod_pes"

                ' No Where values are set on objOrdemCompra, so this hand-written WHERE, appended
                ' after the generated SQL, is the only row filter; apostrophes in insumo are
                ' doubled so the value stays inside the quoted literal.
                sql.AppendLine("WHERE CodInsumo_Ioc = '" & insumo?.Replace("'", "''") & "'")

                ' When todasEmpresas is True, sqlEmpresasCotacao stays empty, so neither the outer
                ' query nor the HAVING subquery is limited by company.
                If Not todasEmpresas Then

                    ' A cotacaoGeral of 0 or more limits the result to the companies of the
                    ' Cotacao rows in that general quotation; -1 or below uses the caller's
                    ' company list instead.
                    If cotacaoGeral > -1 Then

                        sqlEmpresasCotacao.AppendLine("  AND Empresa_Ocp IN (SELECT Cotacao.Empresa_cot 
                                       FROM Cotacao 
                                     INNER JOIN CotacaoGeral 
                                             ON Cotacao.NumCotG_cot = CotacaoGeral.Num_CotG 
                                     WHERE Cotacao.NumCotG_cot = " & cotacaoGeral & ") ")


                    Else

                        ' The list is rebuilt from integers by MontarListaCodigosEmpresa, so a
                        ' malformed empresa throws FormatException here, before any SQL runs.
                        sqlEmpresasCotacao.AppendLine("  AND Empresa_Ocp IN (" & MontarListaCodigosEmpresa(empresa) & ")")

                    End If

                End If
                ' The same company fragment is written here and again inside the HAVING subquery,
                ' so the latest date is measured over the same companies whose rows are returned.
                sql.AppendLine(sqlEmpresasCotacao.ToString)
                ' Preco_Ioc is in the GROUP BY, so each supplier and price forms its own group.
                ' HAVING keeps the groups whose latest DataGer_Ocp equals the newest order date
                ' for the same input, and ORDER BY Preco_Ioc puts the cheapest first. Example:
                ' orders on the newest day at 12 and 10 plus an older one at 8 return 10 then 12,
                ' and the 8 is dropped.
                sql.AppendLine("GROUP BY CodInsumo_Ioc,
NomeFant_Pes, 
nome_pes, 
CodForn_Ocp, 
Preco_Ioc")
                'Ajuste realizado para que fosse carregado o preço mais baixo da última compra.
                sql.AppendLine("HAVING MAX(DataGer_Ocp) = (SELECT MAX(DataGer_Ocp) AS Data 
                             FROM OrdemCompra AS OC
                           INNER JOIN ItensOrdemCompra AS ioc
                                 ON ioc.NumeroOC_Ioc = OC.NumeroOC_Ocp 
                                AND ioc.Empresa_Ioc  = OC.Empresa_Ocp 
                                 AND ioc.Obra_Ioc    = OC.Obra_Ocp 
                           WHERE ioc.CodInsumo_Ioc   = ItensOrdemCompra.CodInsumo_Ioc 
" & sqlEmpresasCotacao.ToString & "
" & ") ORDER BY Preco_Ioc")

                ' The generated SELECT, FROM and JOIN text and the hand-written clauses are joined
                ' with a line break and run as one statement.
                .loadDefaultView(String.Concat(.Query.GenerateSQL, vbNewLine, sql.ToString))
            End With

            Return objOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns text such as "1, 02,3" into "1,2,3" by splitting on commas and parsing each trimmed
    ''' item as an integer with the invariant culture; any empty or non-numeric item, including a
    ''' Nothing or empty input, makes Integer.Parse throw.
    ''' </summary>
    Private Shared Function MontarListaCodigosEmpresa(empresa As String) As String
        Dim codigos As String() = Array.ConvertAll(If(empresa, String.Empty).Split(","c),
                                                   Function(item) Integer.Parse(item.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Lists the installments of the processes tied to one quotation: Parc_Proc installments whose
    ''' status is 0, 1 or 3, unioned with ContasPagas rows that carry a constant status of 2 and a
    ''' summed value.
    ''' </summary>
    Function ConsultarProcessosPagamentoPorCotacao(ByVal empresa As Integer, ByVal obra As String, ByVal cotacao As Integer) As Dados_Proc
        Dim dadosProcesso As Dados_Proc = New Dados_Proc()
        Dim dadosContasPagas As ContasPagas = New ContasPagas()
        Dim dadosParcProc As Parc_Proc = New Parc_Proc()
        Dim whereStatus As WhereParameter
        Dim query As New StringBuilder

        Try
            With dadosProcesso
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.Obra_proc), "Dados_Proc")
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.Num_Proc), "Dados_Proc")
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.OrdemCompra_Proc))
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.NumParc_Proc))
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.StatusParc_proc))
                ' The installment value is ValorParc_Proc plus AcrescParc_Proc minus
                ' descParc_Proc, so 1000 + 50 - 20 gives 1030. Data_pagamento is NULL in this half
                ' so its columns match the ContasPagas SELECT in count and order.
                .Query.AddResultExpression("Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc", "Valor")
                .Query.AddResultExpression(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.DtVencParc_Proc), "Data_Venc")
                .Query.AddResultExpression(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.DtPagParc_Proc), "Data_Prorrogacao")
                .Query.AddResultExpression("NULL", "Data_pagamento")

                .Joins.Add(Tabelas.Parc_Proc, JoinParameter.enumJoinType.Inner)
                .Joins(Tabelas.Parc_Proc).Empresa_proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Empresa_proc)
                .Joins(Tabelas.Parc_Proc).Obra_Proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Obra_Proc)
                .Joins(Tabelas.Parc_Proc).Num_Proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Num_Proc)

                ' UseParameter = False writes each value into the SQL text rather than a
                ' parameter, so the combined string passed to loadDefaultView carries its own
                ' filter values; this is why obra is wrapped in quotes with its apostrophes
                ' doubled.
                .Where.Empresa_proc.Value = empresa
                .Where.Empresa_proc.UseParameter = False

                .Where.Obra_Proc.Value = String.Concat("'", obra?.Replace("'", "''"), "'")
                .Where.Obra_Proc.UseParameter = False

                .Where.NumCot_Proc.Value = cotacao
                .Where.NumCot_Proc.UseParameter = False

                ' whereStatus is a torn-off parameter taken from a separate Parc_Proc entity and
                ' set to IN with the literal list 0,1,3.
                With dadosParcProc
                    whereStatus = .Where.TearOff.StatusParc_proc
                    With whereStatus
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.In
                        .Value = "0,1,3"
                    End With
                    .Query.AddWhereParemeter(whereStatus)
                End With

                ' Adding it to the Dados_Proc query limits the first SELECT to installments whose
                ' StatusParc_proc is 0, 1 or 3.
                .Query.AddWhereParemeter(whereStatus)

                ' UNION pairs columns by position, so both SELECTs list obra, process, order,
                ' installment, status, value and the three dates in the same order; UNION also
                ' drops rows that are identical across the two halves.
                query.AppendLine(String.Concat(.Query.GenerateSQL, vbNewLine, " UNION ", vbNewLine))

                With dadosContasPagas
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.ObraProc_Pag), "Obra_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumProc_Pag), "Num_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.OrdemCompra_Pag), "OrdemCompra_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumParc_Pag), "NumParc_Proc")

                    ' The constant 2 fills the status column of every ContasPagas row, so callers
                    ' can tell these rows apart from the Parc_Proc rows, whose status is 0, 1 or
                    ' 3.
                    .Query.AddResultExpression("2", "StatusParc_proc")
                    .Query.AddResultExpression("SUM(ValorProc_Pag)", "Valor")

                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataVencParc_Pag), "Data_Venc")
                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataEmissao_Pag), "Data_Prorrogacao")
                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataPag_pag), "Data_pagamento")

                    .Where.Empresa_pag.Value = empresa
                    .Where.Empresa_pag.UseParameter = False

                    .Where.ObraProc_Pag.Value = String.Concat("'", obra?.Replace("'", "''"), "'")
                    .Where.ObraProc_Pag.UseParameter = False

                    .Where.NumCot_Pag.Value = cotacao
                    .Where.NumCot_Pag.UseParameter = False

                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.ObraProc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumProc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.OrdemCompra_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumParc_Pag))
                    ' Status_Pag is grouped but not selected, so entries of one installment with
                    ' different Status_Pag values stay as separate rows, each with its own SUM,
                    ' yet both show status 2. Example: Status_Pag 1 entries of 300 and 200 give
                    ' one row of 500, and a Status_Pag 0 entry of 100 gives a second row of 100.
                    .Query.AddGroupBy("Status_Pag")
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataVencParc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataEmissao_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataPag_pag))
                End With

                query.AppendLine(dadosContasPagas.Query.GenerateSQL())

                ' The combined text is loaded into the Dados_Proc entity, and the result columns
                ' take the names from the first SELECT.
                dadosProcesso.loadDefaultView(query.ToString)

                Return dadosProcesso
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same two-part UNION as the quotation lookup, but both halves filter on the
    ''' purchase order number (OrdemCompra_Proc and OrdemCompra_Pag) instead of the quotation.
    ''' </summary>
    Function ConsultarProcessosPagamentoPorOrdemCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numOrdemCompra As Integer) As Dados_Proc
        Dim dadosProcesso As Dados_Proc = New Dados_Proc()
        Dim dadosContasPagas As ContasPagas = New ContasPagas()
        Dim dadosParcProc As Parc_Proc = New Parc_Proc()
        Dim whereStatus As WhereParameter
        Dim query As New StringBuilder

        Try
            With dadosProcesso
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.Obra_proc), "Dados_Proc")
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.Num_Proc), "Dados_Proc")
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.OrdemCompra_Proc))
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.NumParc_Proc))
                .Query.AddResultColumn(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.StatusParc_proc))
                .Query.AddResultColumn("Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc", "Valor")
                .Query.AddResultExpression(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.DtVencParc_Proc), "Data_Venc")
                .Query.AddResultExpression(Dados_Proc.GetColumnName(Dados_Proc.ColumnNames.DtPagParc_Proc), "Data_Prorrogacao")
                .Query.AddResultExpression("NULL", "Data_pagamento")

                .Joins.Add(Tabelas.Parc_Proc, JoinParameter.enumJoinType.Inner)
                .Joins(Tabelas.Parc_Proc).Empresa_proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Empresa_proc)
                .Joins(Tabelas.Parc_Proc).Obra_Proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Obra_Proc)
                .Joins(Tabelas.Parc_Proc).Num_Proc.JoinColumn = Parc_Proc.GetColumnName(Parc_Proc.ColumnNames.Num_Proc)

                .Where.Empresa_proc.Value = empresa
                .Where.Empresa_proc.UseParameter = False

                .Where.Obra_Proc.Value = String.Concat("'", obra?.Replace("'", "''"), "'")
                .Where.Obra_Proc.UseParameter = False

                .Where.OrdemCompra_Proc.Value = numOrdemCompra
                .Where.OrdemCompra_Proc.UseParameter = False

                With dadosParcProc
                    whereStatus = .Where.TearOff.StatusParc_proc
                    With whereStatus
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.In
                        .Value = "0,1,3"
                    End With
                    .Query.AddWhereParemeter(whereStatus)
                End With

                .Query.AddWhereParemeter(whereStatus)

                query.AppendLine(String.Concat(.Query.GenerateSQL, vbNewLine, " UNION ", vbNewLine))

                With dadosContasPagas
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.ObraProc_Pag), "Obra_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumProc_Pag), "Num_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.OrdemCompra_Pag), "OrdemCompra_Proc")
                    .Query.AddResultColumn(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumParc_Pag), "NumParc_Proc")

                    .Query.AddResultExpression("2", "StatusParc_proc")
                    .Query.AddResultExpression("SUM(ValorProc_Pag)", "Valor")

                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataVencParc_Pag), "Data_Venc")
                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataEmissao_Pag), "Data_Prorrogacao")
                    .Query.AddResultExpression(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataPag_pag), "Data_pagamento")

                    .Where.Empresa_pag.Value = empresa
                    .Where.Empresa_pag.UseParameter = False

                    .Where.ObraProc_Pag.Value = String.Concat("'", obra?.Replace("'", "''"), "'")
                    .Where.ObraProc_Pag.UseParameter = False

                    .Where.OrdemCompra_Pag.Value = numOrdemCompra
                    .Where.OrdemCompra_Pag.UseParameter = False

                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.ObraProc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumProc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.OrdemCompra_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.NumParc_Pag))
                    .Query.AddGroupBy("Status_Pag")
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataVencParc_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataEmissao_Pag))
                    .Query.AddGroupBy(ContasPagas.GetColumnName(ContasPagas.ColumnNames.DataPag_pag))
                End With

                query.AppendLine(dadosContasPagas.Query.GenerateSQL())

                dadosProcesso.loadDefaultView(query.ToString)

                Return dadosProcesso
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the DadosProcParam rows of one company's processes linked to a quotation, whether
    ''' the process is found through Dados_Proc with Parc_Proc installments or through ContasPagas
    ''' rows with Status_Pag = 1.
    ''' </summary>
    Function ConsultarDadosProcParamPorEmpresaCotacao(ByVal empresa As Integer, ByVal cotacao As Integer) As DadosProcParam
        Dim dadosProcParam As DadosProcParam = New DadosProcParam()

        Try
            With dadosProcParam
                ' The derived table vdp unions the process keys and quotation from both sources,
                ' each inner-joined to DadosProcParam, so only processes that have parameters
                ' appear. UNION removes a key found identically in both sources, so its parameter
                ' row comes back once. empresa and cotacao are integers placed into the text, and
                ' NOLOCK reads without taking shared locks.
                .loadDefaultView($"SELECT dpp.*
                                      FROM DadosProcParam AS dpp   
                                INNER JOIN (
                                        SELECT
			                                Dados_Proc.Empresa_proc AS Empresa_dproc
			                                ,Dados_Proc.Obra_Proc AS Obra_dproc
			                                ,Dados_Proc.Num_Proc AS NumProc_dproc
			                                ,Dados_Proc.NumCot_Proc AS NumCot_dproc
		                                FROM Dados_Proc WITH (NOLOCK)
		                                INNER JOIN Parc_Proc WITH (NOLOCK)
			                                ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_proc
			                                AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_proc
			                                AND Parc_Proc.Num_Proc = Dados_Proc.Num_proc
		                                INNER JOIN DadosProcParam WITH (NOLOCK)
			                                ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
			                                AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
			                                AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
			                                UNION SELECT
			                                ContasPagas.Empresa_pag AS Empresa_dproc
			                                ,ContasPagas.ObraProc_Pag AS Obra_dproc
			                                ,ContasPagas.NumProc_Pag AS NumProc_dproc
			                                ,ContasPagas.NumCot_Pag AS NumCot_dproc
		                                FROM ContasPagas WITH (NOLOCK)
		                                INNER JOIN DadosProcParam WITH (NOLOCK)
			                                ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar
			                                AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar
			                                AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar
		                                WHERE (ContasPagas.Status_Pag = 1)
                                    ) AS vdp
                                        ON dpp.Obra_ProcPar = vdp.Obra_dproc
                                       AND dpp.Empresa_ProcPar = vdp.Empresa_dproc
                                       AND dpp.NumProc_ProcPar = vdp.NumProc_dproc
                                     WHERE vdp.Empresa_dproc = {empresa}
                                       AND vdp.NumCot_dproc = {cotacao}")

                Return dadosProcParam
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the vwDadosProc rows of one company and quotation when the quotation's Tipo_cot is
    ''' 2, 9, 10, 11, 12 or 13 and no AprovacaoSimulacaoConf row exists for that company and
    ''' quotation.
    ''' </summary>
    Function ConsultarProcessosPagtoSimulacaoCotacaoServico(ByVal empresa As Integer, ByVal cotacao As Integer) As Dados_Proc
        Dim dados_Proc As New Dados_Proc()

        Try
            With dados_Proc
                ' DISTINCT removes repeats the join to cotacao could add. Because NOT EXISTS is
                ' keyed only on the same company and quotation that the WHERE fixes, a single
                ' approval row excludes them all, so a given quotation returns either all its rows
                ' or none.
                .loadDefaultView($" SELECT DISTINCT vdp.*
                                       FROM vwDadosProc AS vdp 
                                 INNER JOIN cotacao
                                         ON vdp.Empresa_dproc = cotacao.Empresa_cot
                                        AND vdp.NumCot_dproc = cotacao.Num_cot
                                      WHERE vdp.Empresa_dproc = {empresa} 
                                        AND vdp.NumCot_dproc = {cotacao} 
                                        AND Tipo_cot IN (2, 9, 10, 11, 12, 13)
                                        AND NOT EXISTS(SELECT NULL 
                                                         FROM AprovacaoSimulacaoConf AS asc1
                                                        WHERE asc1.Empresa_apSC = Empresa_dproc 
                                                          AND asc1.NumCot_apSC = vdp.NumCot_dproc)")

                Return dados_Proc
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
