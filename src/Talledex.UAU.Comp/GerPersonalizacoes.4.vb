' Queries and updates personalized units (UnidadePer), their custom fields (CampoPer) and unit
' status categories through the DAL's dynamic query objects. Most query methods create a fresh
' entity, add result columns, joins, filters, grouping and ordering, call Query.Load and hand the
' loaded entity back for the caller to read. The update methods instead build SQL text against the
' entity's QuerySource and run it with ExecuteSql, doubling single quotes in string values. No
' state is kept between calls: each method creates its own objects, and the category validation
' simply chains the two category lookups.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter

Partial Public Class GerPersonalizacoes
    Implements IDisposable

    ''' <summary>
    ''' Loads one row per distinct unit with its company, obra and product descriptions, and keeps
    ''' only units whose CodTipProd_unid is not null. A null or empty EmpresasObras leaves the
    ''' company/obra restriction out entirely.
    ''' </summary>
    Public Function ConsultarVariasUnidadePerPorChave(ByVal EmpresasObras As String) As UnidadePer
        Try
            Dim novoUnideper As New UnidadePer()

            With novoUnideper
                .Query.AddResultColumn(UnidadePer.ColumnNames.Empresa_unid)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Obra_unid)
                .Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Prod_unid)
                .Query.AddResultColumn(PlanProd.ColumnNames.Descricao_ppl)
                .Query.AddResultColumn(UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddResultColumn(UnidadePer.ColumnNames.CodTipProd_unid)
                .Joins.Add(UnidadePer.Entities.Empresas)
                .Joins(UnidadePer.Entities.Empresas).Empresa_unid.JoinColumn = Empresas.ColumnNames.Codigo_emp
                .Joins.Add(UnidadePer.Entities.Obras)
                .Joins(UnidadePer.Entities.Obras).Obra_unid.JoinColumn = Obras.ColumnNames.Cod_obr
                ' Obras is matched on both obra code and company, so an obra code that repeats
                ' across companies joins only to its own company's row.
                .Joins(UnidadePer.Entities.Obras).Empresa_unid.JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins.Add(UnidadePer.Entities.PlanProd)
                .Joins(UnidadePer.Entities.PlanProd).Prod_unid.JoinColumn = PlanProd.ColumnNames.Prod_ppl
                .Joins(UnidadePer.Entities.PlanProd).Empresa_unid.JoinColumn = PlanProd.ColumnNames.Empresa_ppl
                .Joins(UnidadePer.Entities.PlanProd).Obra_unid.JoinColumn = PlanProd.ColumnNames.Obra_ppl
                If Not String.IsNullOrEmpty(EmpresasObras) Then
                    ' The list is embedded as a SQL literal with single quotes doubled and is
                    ' split on commas by fn_ListEmpObr. The inner join keeps only units whose
                    ' company and obra pair appears among the function's Empresa and Obra columns.
                    .Joins.Add($"SELECT * FROM fn_ListEmpObr('{EmpresasObras.Replace("'", "''")}',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").Empresa_unid.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_unid.JoinColumn = "Obra"
                End If

                .Where.CodTipProd_unid.Operator = Operand.IsNotNull

                ' Grouping by exactly the result columns collapses duplicate rows the joins can
                ' produce. Any column added to AddResultColumn must also be added here, or SQL
                ' rejects the ungrouped column.
                .Query.AddGroupBy(UnidadePer.ColumnNames.Empresa_unid)
                .Query.AddGroupBy(Empresas.ColumnNames.Desc_emp)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Obra_unid)
                .Query.AddGroupBy(Obras.ColumnNames.Descr_obr)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Prod_unid)
                .Query.AddGroupBy(PlanProd.ColumnNames.Descricao_ppl)
                .Query.AddGroupBy(UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddGroupBy(UnidadePer.ColumnNames.CodTipProd_unid)

                .Query.AddOrderBy(UnidadePer.ColumnNames.Empresa_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Obra_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Prod_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.NumPer_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Identificador_unid, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return novoUnideper
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same projection, joins, grouping and ordering as ConsultarVariasUnidadePerPorChave, but with
    ''' optional equality filters and no not-null condition on CodTipProd_unid. The -1 and
    ''' empty-string defaults mean "no filter". For example, CodEmpresa = 1 with every other
    ''' argument left at its default returns all units of company 1, including those with no
    ''' tipologia.
    ''' </summary>
    Public Function ConsultarUnidadePerVinculada(Optional ByVal CodTipProd As String = "", Optional ByVal CodEmpresa As Integer = -1, Optional ByVal CodObra As String = "", Optional ByVal CodProduto As Integer = -1) As UnidadePer
        Try
            Dim novoUnideper As New UnidadePer()

            With novoUnideper
                .Query.AddResultColumn(UnidadePer.ColumnNames.Empresa_unid)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Obra_unid)
                .Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Prod_unid)
                .Query.AddResultColumn(PlanProd.ColumnNames.Descricao_ppl)
                .Query.AddResultColumn(UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddResultColumn(UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddResultColumn(UnidadePer.ColumnNames.CodTipProd_unid)
                .Joins.Add(UnidadePer.Entities.Empresas)
                .Joins(UnidadePer.Entities.Empresas).Empresa_unid.JoinColumn = Empresas.ColumnNames.Codigo_emp
                .Joins.Add(UnidadePer.Entities.Obras)
                .Joins(UnidadePer.Entities.Obras).Empresa_unid.JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins(UnidadePer.Entities.Obras).Obra_unid.JoinColumn = Obras.ColumnNames.Cod_obr
                .Joins.Add(UnidadePer.Entities.PlanProd)
                .Joins(UnidadePer.Entities.PlanProd).Prod_unid.JoinColumn = PlanProd.ColumnNames.Prod_ppl
                .Joins(UnidadePer.Entities.PlanProd).Empresa_unid.JoinColumn = PlanProd.ColumnNames.Empresa_ppl
                .Joins(UnidadePer.Entities.PlanProd).Obra_unid.JoinColumn = PlanProd.ColumnNames.Obra_ppl

                If CodEmpresa <> -1 Then
                    .Where.Empresa_unid.Value = CodEmpresa
                    .Where.Empresa_unid.Operator = Operand.IsEqual
                End If

                If Not String.IsNullOrEmpty(CodObra) Then
                    .Where.Obra_unid.Value = CodObra
                    .Where.Obra_unid.Operator = Operand.IsEqual
                End If

                If CodProduto <> -1 Then
                    .Where.Prod_unid.Value = CodProduto
                    .Where.Prod_unid.Operator = Operand.IsEqual
                End If

                ' In Visual Basic string comparison Nothing equals "", so a Nothing argument also
                ' skips this filter.
                If CodTipProd <> "" Then
                    .Where.CodTipProd_unid.Value = CodTipProd
                    .Where.CodTipProd_unid.Operator = Operand.IsEqual
                End If

                .Query.AddGroupBy(UnidadePer.ColumnNames.Empresa_unid)
                .Query.AddGroupBy(Empresas.ColumnNames.Desc_emp)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Obra_unid)
                .Query.AddGroupBy(Obras.ColumnNames.Descr_obr)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Prod_unid)
                .Query.AddGroupBy(PlanProd.ColumnNames.Descricao_ppl)
                .Query.AddGroupBy(UnidadePer.ColumnNames.NumPer_unid)
                .Query.AddGroupBy(UnidadePer.ColumnNames.Identificador_unid)
                .Query.AddGroupBy(UnidadePer.ColumnNames.CodTipProd_unid)

                .Query.AddOrderBy(UnidadePer.ColumnNames.Empresa_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Obra_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Prod_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.NumPer_unid, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(UnidadePer.ColumnNames.Identificador_unid, WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return novoUnideper
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns DefaultView, the field code and description for one company and product. The Return
    ''' expression is evaluated before the Finally block disposes Campo and clears the local
    ''' reference.
    ''' </summary>
    Public Function ConsultarCamposPersonalizados(empresa As Integer, produto As Integer) As UAUADODB.Recordset
        Dim Campo As New CampoPer
        Try
            With Campo
                .Query.AddResultColumn(CampoPer.ColumnNames.Campo_cper)
                .Query.AddResultColumn(CampoPer.ColumnNames.Desc_cper)


                .Where.Empresa_cper.Value = empresa
                .Where.NumProd_cper.Value = produto

                .Query.Load()

                Return .DefaultView
            End With
        Catch ex As Exception
            Throw
        Finally
            Campo.Dispose()
            Campo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' LoadByPrimaryKey takes the field code first, then company and product, which is a different
    ''' order from this method's parameters.
    ''' </summary>
    Public Function ConsultarCamposPersonalizadosPorChave(ByVal codigoEmpresa As Integer, codigoProduto As Integer, codigoCampo As String) As CampoPer
        Try
            Dim camPer As New CampoPer()
            camPer.LoadByPrimaryKey(codigoCampo, codigoEmpresa, codigoProduto)
            Return camPer
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins ObraBlocoEtapa with a full outer join on company, obra and NumObe_unid, then filters
    ''' on company, product and personalization number. The loaded entity goes back to the caller.
    ''' </summary>
    Public Function BuscarValorCamposPersonalizado(ByVal Empresa As Integer, Produto As Integer, Personalizacao As Integer) As UnidadePer

        Dim personalizacao1 As New UnidadePer()

        Try
            personalizacao1.Joins.Add(UnidadePer.Entities.ObraBlocoEtapa, JoinParameter.enumJoinType.FullOuter)
            personalizacao1.Joins(UnidadePer.Entities.ObraBlocoEtapa).Empresa_unid.JoinColumn = ObraBlocoEtapa.ColumnNames.Empresa_obe
            personalizacao1.Joins(UnidadePer.Entities.ObraBlocoEtapa).Obra_unid.JoinColumn = ObraBlocoEtapa.ColumnNames.Obra_obe
            personalizacao1.Joins(UnidadePer.Entities.ObraBlocoEtapa).NumObe_unid.JoinColumn = ObraBlocoEtapa.ColumnNames.Num_obe

            personalizacao1.Where.Empresa_unid.Value = Empresa
            personalizacao1.Where.Prod_unid.Value = Produto
            personalizacao1.Where.NumPer_unid.Value = Personalizacao

            personalizacao1.Query.Load()

            Return personalizacao1
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Runs one UPDATE per key in ListChavesUnid, each setting every column listed in
    ''' ListValoresUnid. It reports failure as the returned exception message instead of throwing
    ''' and returns "OK" on success. Statements run one at a time, so when one fails, the updates
    ''' for earlier keys have already been executed.
    ''' </summary>
    Public Function AtualizarCamposCustomizados(camposCustom As CamposCustom) As String
        Dim mensagem As String = String.Empty

        Dim _unidade As New UnidadePer
        Dim _sql As New System.Text.StringBuilder

        Try

            For Each _dadosChave In camposCustom.ListChavesUnid


                _sql.Append($" UPDATE {_unidade.QuerySource}")
                _sql.Append(" SET ")

                For Each _dadosValores In camposCustom.ListValoresUnid
                    ' Column names are wrapped in brackets with any "]" doubled, and values become
                    ' quoted string literals with "'" doubled. A Nothing name or value is written
                    ' as an empty string.
                    _sql.Append($"[{If(_dadosValores.CampoCustom, "").Replace("]", "]]")}] = '{If(_dadosValores.CampoCustomValor, "").Replace("'", "''")}', ")
                Next
                ' Drops the ", " left after the last assignment so the WHERE clause follows a
                ' valid SET list.
                _sql.Remove(_sql.Length - 2, 2)

                ' Company, product and personalization number are inserted unquoted as numbers;
                ' only Obra is quoted as text.
                _sql.Append($" WHERE  Empresa_unid = {_dadosChave.Empresa}")
                _sql.Append($"    AND Obra_unid    = '{If(_dadosChave.Obra, "").Replace("'", "''")}'")
                _sql.Append($"    AND Prod_unid    = {_dadosChave.Produto}")
                _sql.Append($"    AND NumPer_unid  = {_dadosChave.CodPerson}")

                _unidade.ExecuteSql(_sql.ToString)

                ' The builder is reused, so it is cleared here to keep the next key's statement
                ' from being appended to this one.
                _sql.Clear()
            Next

            mensagem = "OK"

        Catch ex As Exception
            ' Any exception, including a failed statement midway through the loop, ends the loop,
            ' and its message is returned.
            mensagem = ex.Message
        End Try

        Return mensagem
    End Function

    ''' <summary>
    ''' Sets CodTipProd_unid for the units matching company, product and personalization number,
    ''' with no obra in the filter. An empty or Nothing novaTipologia writes NULL. When the
    ''' tipologia changed, it then records an internal comment and refreshes the comment links under
    ''' the key "PERSONPRODUTO {NumPer_unid}-{Prod_unid}". For example, personalization 5 of product
    ''' 12 gives "PERSONPRODUTO 5-12".
    ''' </summary>
    Public Sub AlterarTipologiaUnidadeColar(novaTipologia As String, Empresa_unid As Short, Prod_unid As Integer, NumPer_unid As Integer, UsrLogin As String, antigaTipologia As String)
        Dim sql As New Text.StringBuilder
        Dim obj As New UnidadePer
        Dim gerComentario As New GerAnexo
        Try
            sql.Append($" UPDATE {obj.QuerySource}")

            If String.IsNullOrEmpty(novaTipologia) Then
                sql.Append($" SET CodTipProd_unid = Null")
            ElseIf Not String.IsNullOrEmpty(novaTipologia) Then
                sql.Append($" SET CodTipProd_unid = '{novaTipologia.Replace("'", "''")}'")
            End If

            sql.Append($" WHERE  Empresa_unid = {CInt(Empresa_unid)}")
            sql.Append($"    AND Prod_unid    = {Prod_unid}")
            sql.Append($"    AND NumPer_unid  = {NumPer_unid}")

            ' The update runs before the comment is written, so a failed update throws here and no
            ' comment is created.
            obj.ExecuteSql(sql.ToString)

            ' Visual Basic string comparison treats Nothing and "" as equal, so clearing a
            ' tipologia that was already empty or Nothing creates no comment.
            If antigaTipologia <> novaTipologia Then
                gerComentario.InserirComentario(GerAnexo.TipoComentario.Interna, $"PERSONPRODUTO {NumPer_unid}-{Prod_unid}", "Tipologia anterior: " & antigaTipologia & ". Tipologia atualizada para: " & novaTipologia & ". " & "Ação que alterou a tipologia da personalização: GerPersonalizacoes - AlterarTipologiaUnidadeColar - ", Date.Now, UsrLogin, Empresa_unid, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                gerComentario.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, $"PERSONPRODUTO {NumPer_unid}-{Prod_unid}", $"{CInt(Empresa_unid)}" & "", True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an entity with RowCount 0 when the category key does not exist, which
    ''' ValidarCategoriaStatusUnidadePerComUnidade relies on.
    ''' </summary>
    Public Function ConsultarCategoriaSatausUnidadePerPorCahve(ByVal codigoCategoria As Integer) As CategoriaStatusUnidadePer
        Try
            Dim objeto As New CategoriaStatusUnidadePer()
            objeto.LoadByPrimaryKey(codigoCategoria)
            Return objeto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the category and the unit status, and keeps only rows whose AtInat_csup is 0.
    ''' </summary>
    Public Function ConsultarVinculoCategoriaUnidadePorStatusUnidade(ByVal codigoCategoria As Integer, ByVal statusUnidade As Integer) As CategoriaStatusUnidadePer
        Try
            Dim objeto As New CategoriaStatusUnidadePer()
            objeto.Where.Num_csup.Value = codigoCategoria
            objeto.Where.StatusVendidoUnid_csup.Value = statusUnidade
            objeto.Where.AtInat_csup.Value = 0
            objeto.Query.Load()
            Return objeto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso stays False unless the category exists and has a link for the given status. Each
    ''' failure path adds one message and returns at once. For example, an existing category 3 with
    ''' no link for status 2 returns Sucesso False and the missing-link message.
    ''' </summary>
    Public Function ValidarCategoriaStatusUnidadePerComUnidade(ByVal codigoCategoria As Integer, ByVal statusUnidade As Integer) As ResultadoExecucao
        Try
            Dim objeto As New ResultadoExecucao
            Dim categoriaStatus As New CategoriaStatusUnidadePer

            objeto.Sucesso = False

            If ConsultarCategoriaSatausUnidadePerPorCahve(codigoCategoria).RowCount > 0 Then
                If ConsultarVinculoCategoriaUnidadePorStatusUnidade(codigoCategoria, statusUnidade).RowCount = 0 Then
                    ' The doubled single quotes are plain text in the message, not SQL escaping.
                    objeto.AddMensagem("Não existe o vínculo da categoria ''" & codigoCategoria & "'', com o novo status da unidade " & statusUnidade)
                    Return objeto
                End If
            Else
                objeto.AddMensagem("A categoria ''" & codigoCategoria & "'' não existe.")
                Return objeto
            End If

            objeto.Sucesso = True
            Return objeto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes porcentagem percent of valorMinimo as a unit value, rounds it with ArredN to 2
    ''' decimals, multiplies it by quantidade and rounds again. For example, 12.5% of 100 is 12.5,
    ''' and a quantity of 3 gives 37.5. Because of the first rounding, the total is the quantity
    ''' times the rounded unit value.
    ''' </summary>
    Public Function CalcularValorPrecoPersonalizacoes(quantidade As Double, porcentagem As Double, valorMinimo As Double) As Double
        Dim resultadoCalculo As Double
        Try
            Dim resultado As Double

            resultado = (porcentagem / 100) * valorMinimo

            resultadoCalculo = ArredN(quantidade * ArredN(resultado, 2), 2)
        Catch ex As Exception
            Throw
        End Try

        Return resultadoCalculo

    End Function

    ''' <summary>
    ''' True only when vendidoUnid equals the numeric value of a defined EnumStatusUnidade member.
    ''' Cast(Of Integer) on the boxed enum values works only while the enum's underlying type is
    ''' Integer; any other underlying type throws InvalidCastException.
    ''' </summary>
    Public Function ValorVendidoUnidValido(vendidoUnid As Short) As Boolean
        Try
            Return [Enum].GetValues(GetType(EnumStatusUnidade)).Cast(Of Integer).ToArray.Contains(CInt(vendidoUnid))
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
