' Loads Cotacao objects for quotations in which a given supplier takes part, each filtered by
' supplier and quotation number and some also by company. Each method builds a fresh Cotacao, sets
' its result columns, joins and filters through Query, Joins and Where, then loads it and returns
' it; the first method instead generates SQL text, appends the GROUP BY and ORDER BY from
' MontaAgrupamentoCotacoesPorFornecedor and loads it as a view, and the service variant formats
' its own SQL. The expression CASE WHEN numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END lets
' a quotation that belongs to a general quotation be found and shown under the general number.
' Exceptions are rethrown unchanged.
Imports TalleDex.Validacao
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.JoinParameter
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Repositorio.Comum
Imports VB = Microsoft.VisualBasic
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Dal.Contracts
Imports System.Net.Mail


Partial Public Class GerCotacao

#Region "Consultas"
    ''' <summary>
    ''' Returns one row per quotation of the supplier whose effective number equals codigoCotacao,
    ''' with a count of its distinct items. Example: a quotation with Num_cot 15 and numCotG_cot 40
    ''' matches codigoCotacao 40, not 15, and is reported with Num_cot 40 and cotacaoGeral 1.
    ''' </summary>
    Public Function ConsultarCotacoesPorFornecedorCotacao(codigoFornecedor As Integer, codigoCotacao As Integer) As Cotacao
        Dim CotX As New Cotacao

        Try
            With CotX
                'Carrega as informações da Cotacao
                .Query.AddResultColumn("StatusWeb_cotForn")
                ' The alias Num_cot carries the effective number, so callers see the general
                ' number for grouped quotations instead of the individual one.
                .Query.AddResultExpression("(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END) AS Num_cot")
                .Query.AddResultColumn("Tipo_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")
                .Query.AddResultColumn("EmailResposta_cot")
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("CAST(Obs_cot As VARCHAR(MAX))", "Obs_cot")
                .Query.AddResultColumn("UsrCad_cot")
                ' Flag 1 marks a quotation that belongs to a general quotation; 0 marks a
                ' standalone one.
                .Query.AddResultExpression("(CASE WHEN  numCotG_cot IS NULL THEN 0 ELSE 1 END) AS cotacaoGeral")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                ' This aggregate is why the GROUP BY suffix is appended at the SQL step; every
                ' non-aggregated column added above must also appear in that GROUP BY list, or SQL
                ' Server rejects the query.
                .Query.AddResultExpression("COUNT( distinct CodIns_item) as QuantidadeItens")

                .Query.Distinct = True
                'Realiza o Join de Itens Cotação
                .Joins.Add("ItensCotacao")
                ' The join uses both key parts, company and quotation number, so items of the same
                ' number in another company are not mixed in.
                .Joins("ItensCotacao").Empresa_cot.JoinColumn = "Empresa_item"
                .Joins("ItensCotacao").Num_cot.JoinColumn = "NumCot_item"

                .Joins.Add("CotacaoForn")
                .Joins("CotacaoForn").Empresa_cot.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").Num_cot.JoinColumn = "NumCot_cotForn"

                .Joins.Add("Empresas")
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

                .Joins.Add("Usuarios")
                ' This join supplies Nome_usr, the name of the user whose login is in Cotador_cot.
                .Joins("Usuarios").Cotador_cot.JoinColumn = "Login_usr"
                'Carrega condição para o fornecedor passado
                Dim itensCot As New ItensCotacao
                ' A separate ItensCotacao instance is used only to obtain a typed Where parameter
                ' for the joined table's supplier column, which is then handed to this query.
                itensCot.Where.CodForn_item.Value = codigoFornecedor
                .Query.AddWhereParemeter(itensCot.Where.CodForn_item)
                Dim cotForn As New CotacaoForn
                cotForn.Where.CodForn_cotForn.Value = codigoFornecedor
                .Query.AddWhereParemeter(cotForn.Where.CodForn_cotForn)
                'Carrega condição para a cotacao passada
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END)", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)

                ' The grouping and ordering text must come after the generated WHERE clause, so it
                ' is concatenated to the end of the generated SQL.
                Dim sql As String = .Query.GenerateSQL("AND") & MontaAgrupamentoCotacoesPorFornecedor()
                ' The generated text holds "@Name =?" placeholders whose names carry the order in
                ' which the filters were added (item supplier 1, quotation supplier 2, expression
                ' 3); these replacements write the integer values in directly, so reordering or
                ' adding filters above changes the names and leaves the placeholders unreplaced.
                sql = sql.Replace("@CodForn_item1 =?", "@CodForn_item1 =" & codigoFornecedor.ToString())
                sql = sql.Replace("@Parametro3 =?", "@Parametro3 =" & codigoCotacao.ToString())
                sql = sql.Replace("@CodForn_cotForn2 =?", "@CodForn_cotForn2 =" & codigoFornecedor.ToString())
                ' The finished SQL, with literals substituted and grouping appended, is loaded as
                ' the object's default view.
                .loadDefaultView(sql)

            End With

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace; the handler adds nothing else.
            Throw
        End Try

        Return CotX
    End Function

    ''' <summary>
    ''' Same supplier filter as above but matches Num_cot itself, so a quotation is found by its own
    ''' number even when it belongs to a general one, and no item count or user name is returned.
    ''' </summary>
    Public Function ConsultarCotacoesPorFornecedorCotacaoEspecifica(codigoFornecedor As Integer, codigoCotacao As Integer) As Cotacao
        Dim CotX As New Cotacao

        Try
            With CotX
                'Carrega as informações da Cotacao
                .Query.AddResultColumn("StatusWeb_cotForn")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")

                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True
                'Realiza o Join de Itens Cotação

                .Joins.Add("ItensCotacao")
                .Joins("ItensCotacao").Empresa_cot.JoinColumn = "Empresa_item"
                .Joins("ItensCotacao").Num_cot.JoinColumn = "NumCot_item"

                .Joins.Add("CotacaoForn")
                .Joins("CotacaoForn").Empresa_cot.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").Num_cot.JoinColumn = "NumCot_cotForn"

                .Joins.Add("Empresas")
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

                'Carrega condição para a cotacao passada
                .Where.Num_cot.Value = codigoCotacao

                'Carrega condição para o fornecedor passado
                Dim itensCot As New ItensCotacao
                itensCot.Where.CodForn_item.Value = codigoFornecedor
                .Query.AddWhereParemeter(itensCot.Where.CodForn_item)
                Dim cotForn As New CotacaoForn
                cotForn.Where.CodForn_cotForn.Value = codigoFornecedor
                .Query.AddWhereParemeter(cotForn.Where.CodForn_cotForn)
                'Realiza o load utilizando o filtro carregado
                .Query.GenerateSQL("AND")

                ' Load combines the Num_cot value set on Where with the two supplier parameters,
                ' joining them with AND.
                .Query.Load("AND")

            End With

        Catch ex As Exception
            Throw
        End Try

        Return CotX
    End Function

    ''' <summary>
    ''' Like the previous method, but the company is filtered too, so the same quotation number
    ''' under another company is excluded.
    ''' </summary>
    Public Function ConsultarCotacoesPorEmpresaFornecedorCotacaoEspecifica(empresa As Short, codigoFornecedor As Integer, codigoCotacao As Integer) As Cotacao
        Dim CotX As New Cotacao

        Try
            With CotX
                'Carrega as informações da Cotacao
                .Query.AddResultColumn("StatusWeb_cotForn")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")

                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True
                'Realiza o Join de Itens Cotação

                .Joins.Add("ItensCotacao")
                .Joins("ItensCotacao").Empresa_cot.JoinColumn = "Empresa_item"
                .Joins("ItensCotacao").Num_cot.JoinColumn = "NumCot_item"

                .Joins.Add("CotacaoForn")
                .Joins("CotacaoForn").Empresa_cot.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").Num_cot.JoinColumn = "NumCot_cotForn"

                .Joins.Add("Empresas")
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

                'Carrega condição para a cotacao passada
                .Where.Num_cot.Value = codigoCotacao
                ' The Short company code goes into the company-column filter, which Load then
                ' combines with the others using AND.
                .Where.Empresa_cot.Value = empresa

                'Carrega condição para o fornecedor passado
                Dim itensCot As New ItensCotacao
                itensCot.Where.CodForn_item.Value = codigoFornecedor
                .Query.AddWhereParemeter(itensCot.Where.CodForn_item)
                Dim cotForn As New CotacaoForn
                cotForn.Where.CodForn_cotForn.Value = codigoFornecedor
                .Query.AddWhereParemeter(cotForn.Where.CodForn_cotForn)
                'Realiza o load utilizando o filtro carregado
                .Query.GenerateSQL("AND")
                .Query.Load("AND")

            End With

        Catch ex As Exception
            Throw
        End Try

        Return CotX
    End Function

    ''' <summary>
    ''' Service-item counterpart of the previous method: it joins ItensCotacaoServ on company and
    ''' quotation number in place of ItensCotacao and returns the same column set.
    ''' </summary>
    Public Function ConsultarCotacoesServicoPorEmpresaFornecedorCotacaoEspecifica(empresa As Short, codigoFornecedor As Integer, codigoCotacao As Integer) As Cotacao
        Dim CotX As New Cotacao

        Try
            With CotX
                ' The SQL is built with String.Format from integer arguments; the supplier code
                ' fills both {2} and {3}, filtering the service items and the supplier's quotation
                ' row by the same supplier.
                Dim sql As String = String.Format("SELECT DISTINCT [StatusWeb_cotForn],
                                                                    [Num_cot],
                                                                    [Descricao_cot],
                                                                    [Data_cot],
                                                                    [Status_cot],
                                                                    [CasaDecPreco_Cot],
                                                                    [CasaDecQtde_Cot],
                                                                    [Empresa_cot],
                                                                    [Codigo_emp],
                                                                    [Desc_emp]
                                                    FROM Cotacao
                                                    INNER JOIN [ItensCotacaoServ] AS [ItensCotacaoServ] 
		                                                       ON [Cotacao].[Empresa_cot] = [ItensCotacaoServ].[Empresa_itemServ]
		                                                      AND [Cotacao].[Num_cot] = [ItensCotacaoServ].[NumCot_itemServ]
                                                    INNER JOIN [CotacaoForn] AS [CotacaoForn] 
		                                                       ON [Cotacao].[Empresa_cot] = [CotacaoForn].[Empresa_cotForn]
		                                                      AND [Cotacao].[Num_cot] = [CotacaoForn].[NumCot_cotForn]
                                                    INNER JOIN [Empresas] AS [Empresas] ON [Cotacao].[Empresa_cot] = [Empresas].[Codigo_emp]
                                                    WHERE [Cotacao].[Num_cot] = {0}
                                                        AND [Cotacao].[Empresa_cot] = {1}
                                                        AND [ItensCotacaoServ].[CodForn_itemServ] = {2}
                                                        AND [CotacaoForn].[CodForn_cotForn] = {3}", codigoCotacao, empresa, codigoFornecedor, codigoFornecedor)
                ' The formatted text is handed to LoadFromSqlRepository as is, with no Query
                ' configuration involved.
                .LoadFromSqlRepository(sql)
            End With

        Catch ex As Exception
            Throw
        End Try

        Return CotX
    End Function

    ''' <summary>
    ''' Returns the suffix for the first method: the GROUP BY repeats each non-aggregated select
    ''' expression of that query, including both CASE expressions and the VARCHAR(MAX) cast of
    ''' Obs_cot, and the ORDER BY lists the newest dates first, then higher numbers first within a
    ''' date.
    ''' </summary>
    Private Function MontaAgrupamentoCotacoesPorFornecedor() As String
        Try
            Return " GROUP BY StatusWeb_cotForn, (CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END), [Descricao_cot], [Data_cot], [Status_cot], CasaDecPreco_Cot, 
                             CasaDecQtde_Cot , (CASE WHEN  numCotG_cot IS NULL THEN 0 ELSE 1 END),  [Codigo_emp], [Desc_emp], EmailResposta_cot, CAST(Obs_cot AS VARCHAR(MAX)), Cotacao.UsrCad_cot, Cotador_cot, Nome_usr, Tipo_cot " &
                   " ORDER BY Data_cot desc, Num_cot DESC  "

        Catch ex As Exception
            ' The body only returns a constant string, so this handler only rethrows.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches by effective number like the first method, but without aggregation, adds more
    ''' quotation columns and a company filter, and loads through Query.Load instead of text
    ''' substitution.
    ''' </summary>
    Public Function ConsultarCotacoesEspecificaPorFornecedorEmpresaCotacaoGeralouEspecifica(codigoFornecedor As Integer, codigoEmpresa As Integer, codigoCotacao As Integer) As Cotacao
        Dim CotX As New Cotacao

        Try
            With CotX
                'Carrega as informações da Cotacao
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Data_cot")
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("Status_cot")
                .Query.AddResultColumn("Tipo_cot")
                .Query.AddResultColumn("Anexos_cot")
                .Query.AddResultColumn("Descricao_cot")
                .Query.AddResultColumn("HistLanc_cot")
                .Query.AddResultColumn("CategMovFin_cot")
                .Query.AddResultColumn("NumCotG_cot")
                .Query.AddResultColumn("CasaDecQtde_Cot")
                .Query.AddResultColumn("CasaDecPreco_Cot")
                .Query.AddResultColumn("HistLancPago_cot")
                .Query.AddResultColumn("EmailResposta_cot")
                .Query.AddResultColumn("StatusWeb_cotForn")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")

                .Query.Distinct = True
                'Realiza o Join de Itens Cotação

                .Joins.Add("ItensCotacao")
                .Joins("ItensCotacao").Empresa_cot.JoinColumn = "Empresa_item"
                .Joins("ItensCotacao").Num_cot.JoinColumn = "NumCot_item"

                .Joins.Add("CotacaoForn")
                .Joins("CotacaoForn").Empresa_cot.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").Num_cot.JoinColumn = "NumCot_cotForn"

                .Joins.Add("Empresas")
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

                'Carrega condição para o fornecedor passado
                Dim itensCot As New ItensCotacao
                itensCot.Where.CodForn_item.Value = codigoFornecedor
                .Query.AddWhereParemeter(itensCot.Where.CodForn_item)
                Dim cotForn As New CotacaoForn
                cotForn.Where.CodForn_cotForn.Value = codigoFornecedor
                .Query.AddWhereParemeter(cotForn.Where.CodForn_cotForn)
                'Carrega condição para a cotacao passada

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END)", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)

                ' The company filter is set on Where, and Load combines it with the added
                ' parameters using AND.
                .Where.Empresa_cot.Value = codigoEmpresa

                ' Load is called with AND, so the supplier, effective-number and company
                ' conditions must all hold.
                .Query.Load("AND")


            End With

        Catch ex As Exception
            Throw
        End Try

        Return CotX
    End Function

    ''' <summary>
    ''' Returns the distinct Cotador_cot and UsrCad_cot pairs for a quotation in a company;
    ''' cotacaoAgrupada decides whether codigoCotacao is a general number or an individual one.
    ''' </summary>
    Public Function ConsultarCotador(codigoEmpresa As Integer, codigoCotacao As Integer, cotacaoAgrupada As Boolean) As Cotacao
        Dim Cot As New Cotacao

        Try
            With Cot
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("UsrCad_cot")
                .Query.Distinct = True
                .Where.Empresa_cot.Value = codigoEmpresa
                ' When grouped, codigoCotacao is matched against NumCotG_cot, which covers every
                ' member quotation; Distinct collapses members that share the same users into one
                ' row.
                If cotacaoAgrupada Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumCotG_cot", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)

                Else

                    ' When not grouped, only the quotation with that exact Num_cot in the company
                    ' is matched.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Num_cot", SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacao)
                End If
                ' Load joins the company and number conditions with AND.
                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw
        End Try

        Return Cot
    End Function

#End Region

End Class
