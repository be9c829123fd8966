' Provides work (Obras) operations to COM callers. Insert, update and delete are thin wrappers
' over Repositorio.Obras, and the queries answer which companies and works a login may see. Most
' queries use the DAL's fluent query objects: one repository instance owns the query, and other
' repository instances are created only to borrow their typed where parameters. Two overloads send
' hand-built SQL text instead. MontarObjetoObrasEmpresasPorUsuarioEmpresa returns an unloaded
' query, and ConsultarObrasEmpresasPorUsuarioEmpresaGrupo adds a group filter and ordering to it
' before calling Load. Every catch block rethrows with Throw, so errors reach the caller with
' their original stack trace.
Option Explicit On

Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

<ComClass()>
Partial Public Class GerObras
    Implements IDisposable

    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Returns True once Repositorio.Obras.Insert finishes. Any failure is rethrown, so False is
    ''' never returned, and callers must handle exceptions rather than test the result.
    ''' </summary>
    Public Function InserirObra(ByVal Info As Repositorio.ObrasInfo) As Boolean

        Try
            Dim Rep As New Repositorio.Obras
            Rep.Insert(Info)
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Follows the same rule as InserirObra: True after Repositorio.Obras.Alter completes,
    ''' otherwise the exception propagates.
    ''' </summary>
    Public Function AtualizarObra(ByVal Info As Repositorio.ObrasInfo) As Boolean

        Try
            Dim Rep As New Repositorio.Obras
            Rep.Alter(Info)
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The work is identified by its code together with its company code, both passed straight to
    ''' Repositorio.Obras.Delete. The result follows the same True-or-throw rule as InserirObra.
    ''' </summary>
    Public Function ExcluirObra(ByVal Cod_obr As String, ByVal Empresa_obr As Short) As Boolean

        Try
            Dim Rep As New Repositorio.Obras
            Rep.Delete(Cod_obr, Empresa_obr)
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Answers whether a payroll closing row exists for this company, work and reference date while
    ''' the work is in one of two statuses. Closing rows are joined to Obras on company and work and
    ''' filtered by company, work and DataFolha_FechObraRh, and any returned row makes the result
    ''' True.
    ''' </summary>
    Public Function ValidaSeObraEstaNoMesFechado(ByVal codigoEmpresa As Short, ByVal codigoObra As String, mesReferencia As DateTime) As Boolean
        Try
            ' This Obras instance is never loaded. It only supplies a typed Status_obr where
            ' parameter for the closing query below.
            Dim Obras As New Repositorio.Obras()

            Using Rep As New Repositorio.FecharEmpRhFolhaObra
                With Rep

                    ' The join pairs Empresa_FechObraRh with Empresa_obr and Obra_FechObraRh with
                    ' Cod_obr, so a closing row matches only the work of the same company.
                    .Joins.Add("Obras", enumJoinType.Join)
                    .Joins("Obras").Empresa_FechObraRh.JoinColumn = "Empresa_obr"
                    .Joins("Obras").Obra_FechObraRh.JoinColumn = "Cod_obr"
                    .Where.Empresa_FechObraRh.Value = codigoEmpresa
                    .Where.Obra_FechObraRh.Value = codigoObra
                    ' No operator is set for these three filters, so each uses the where
                    ' parameter's default.
                    .Where.DataFolha_FechObraRh.Value = mesReferencia

                    ' In_ takes its list as one comma-separated string. GetHashCode turns each
                    ' enum member into its number, giving a value of the form "a,b" built from the
                    ' two status numbers.
                    Obras.Where.Status_obr.Operator = WhereParameter.Operand.In_
                    Obras.Where.Status_obr.Value = $"{EnumStatusObra.Andamento.GetHashCode()},{EnumStatusObra.TerminoFinanceiro.GetHashCode()}"
                    ' The borrowed Obras parameter is added to the closing query's where clause.
                    ' It can only work there because the Obras table is reachable through the join
                    ' above.
                    .Query.AddWhereParemeter(Obras.Where.Status_obr)
                    .Query.Load()

                    ' Any matching row counts. How many rows match beyond the first does not
                    ' change the answer.
                    Return .RowCount > 0

                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct companies linked to a login in ObrUsr, with code and description, ordered
    ''' by description. ObrUsr rows are joined to Empresas on Emp_uo = Codigo_emp and filtered by
    ''' Usr_uo.
    ''' </summary>
    Public Function ConsultarEmpresasDoUsuario(ByVal usuario As String) As Repositorio.ObrUsr
        Try
            Using ObrUsr As New Repositorio.ObrUsr
                With ObrUsr
                    .Query.AddResultColumn("Codigo_emp")
                    .Query.AddResultColumn("Desc_emp")
                    .Joins.Add("Empresas", enumJoinType.Join)
                    .Joins("Empresas").Emp_uo.JoinColumn = "Codigo_emp"
                    .Where.Usr_uo.Value = usuario

                    ' This Empresas instance only lends its Codigo_emp parameter, compared with 0
                    ' through the Major operand, to limit companies by code.
                    Using empresas = New Repositorio.Empresas()
                        empresas.Where.Codigo_emp.Operator = WhereParameter.Operand.Major
                        empresas.Where.Codigo_emp.Value = 0
                        .Query.AddWhereParemeter(empresas.Where.Codigo_emp)
                    End Using

                    ' ObrUsr holds one row per work. A user with three works in company 2 would
                    ' otherwise get company 2 three times, and grouping by the company columns
                    ' leaves one row per company.
                    .Query.AddGroupBy(Repositorio.ObrUsr.ColumnNames.Emp_uo)
                    .Query.AddGroupBy("Codigo_emp")
                    .Query.AddGroupBy("Desc_emp")

                    .Query.AddOrderBy("Desc_emp", WhereParameter.Dir.ASC)
                    .Query.Load()
                    Return ObrUsr
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the company codes returned by ConsultarEmpresasDoUsuario into one string. For example,
    ''' companies 1, 4 and 7 give "1, 4, 7", and a login with no companies gives an empty string.
    ''' </summary>
    Public Function ObterEmpresasConcatenadasDoUsuario(usuario As String) As String
        ' The instance created here is replaced by the query result inside the Try block.
        Dim ObrUsr As New Repositorio.ObrUsr
        Dim empresasConcatenadas As String = String.Empty
        Try
            ObrUsr = ConsultarEmpresasDoUsuario(usuario)
            ' Each row appends its code plus ", ", so the text always ends with a separator, which
            ' the check below removes.
            While Not ObrUsr.DefaultView.EOF
                empresasConcatenadas &= String.Format("{0}, ", ObrUsr.DefaultView.Fields("Codigo_emp").Value)
                ObrUsr.DefaultView.MoveNext()
            End While
            ' Strips the last ", " left by the loop, so "1, 4, 7, " becomes "1, 4, 7".
            If empresasConcatenadas.Length > 0 AndAlso empresasConcatenadas.EndsWith(", ") Then
                empresasConcatenadas = empresasConcatenadas.Substring(0, empresasConcatenadas.Length - 2)
            End If
            Return empresasConcatenadas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every Obras column for the works linked to the login in ObrUsr, matching on both
    ''' work code and company, as an ADO Recordset built from SQL text. A shrEmp of 0 means every
    ''' company; any other value adds ObrUsr.emp_uo = shrEmp. Only works with status_obr below 1 or
    ''' equal to 3 are kept.
    ''' </summary>
    Public Function ConsultarObrasPorEmpresaEUsuario(strUsr As String, Optional ByVal shrEmp As Short = 0) As Recordset

        Try

            Dim strSql As String

            ' Single quotes in the login are doubled before it is placed in the literal, so a
            ' login such as ab'c becomes 'ab''c' in the SQL text.
            strSql = "SELECT Obras.* FROM ObrUsr INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr WHERE ObrUsr.usr_uo = '" & Replace(strUsr, "'", "''") & "'" & IIf(shrEmp = 0, "", " AND ObrUsr.emp_uo = " & shrEmp) & " AND (Obras.status_obr < 1 OR Obras.status_obr = 3)"

            Dim Rep As New Repositorio.Obras

            Return Rep.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as the overload above, but the select list is taken verbatim from
    ''' strCamposRetorno after trimming. It must therefore be valid column text for ObrUsr joined
    ''' with Obras, such as "Obras.cod_obr, Obras.descr_obr".
    ''' </summary>
    Public Function ConsultarObrasPorEmpresaEUsuario(strUsr As String, strCamposRetorno As String, blnFiltraObrGer As Boolean, Optional ByVal shrEmp As Short = 0) As Recordset

        Try

            Dim strSql As String

            strSql = "SELECT " & Trim(strCamposRetorno) & " FROM ObrUsr INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr WHERE ObrUsr.usr_uo = '" & Replace(strUsr, "'", "''") & "'" & IIf(shrEmp = 0, "", " AND ObrUsr.emp_uo = " & shrEmp) & " AND (Obras.status_obr < 1 OR Obras.status_obr = 3)"

            ' When blnFiltraObrGer is True, works whose TipoObra_obr equals 5 are left out.
            If blnFiltraObrGer Then
                strSql = strSql & " AND Obras.TipoObra_obr <> 5"
            End If

            Dim Rep As New Repositorio.Obras

            Return Rep.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the works a login can see, ordered by company and then work code. Results can
    ''' optionally be limited to one company (intEmpresa above 0) and to groups whose code starts
    ''' with strCodGrupo.
    ''' </summary>
    Public Function ConsultarObrasEmpresasPorUsuarioEmpresaGrupo(strLogin As String, intEmpresa As Integer, strCodGrupo As String) As Repositorio.Obras

        Dim rpsObras As New Repositorio.Obras

        Try

            ' The instance created above is replaced by the unloaded query built for this login
            ' and company, which still accepts extra filters.
            rpsObras = MontarObjetoObrasEmpresasPorUsuarioEmpresa(strLogin, intEmpresa)

            ' An empty group code adds no group filter. Otherwise Like with a trailing % is a
            ' prefix match, so "01" matches "01" and "0105" but not "1001".
            If strCodGrupo <> "" Then

                rpsObras.Where.CodGrupo_obr.Operator = Operand.Like_
                rpsObras.Where.CodGrupo_obr.Value = strCodGrupo & "%"

            End If

            rpsObras.Query.AddOrderBy(Repositorio.Obras.ColumnNames.Empresa_obr, WhereParameter.Dir.ASC)
            rpsObras.Query.AddOrderBy(Repositorio.Obras.ColumnNames.Cod_obr, WhereParameter.Dir.ASC)

            rpsObras.Query.Load()

            Return rpsObras

        Catch ex As Exception
            Throw
        Finally

            If rpsObras IsNot Nothing Then
                rpsObras.Dispose()
                rpsObras = Nothing
            End If

        End Try

    End Function
    ''' <summary>
    ''' Loads works whose group code is in codGrupos, together with their dates, status and company
    ''' description, ordered by company and then work code.
    ''' </summary>
    Public Function ConsultarObrasPorGrupos(codGrupos As String) As Repositorio.Obras
        Dim rpsObras As New Repositorio.Obras

        Try

            With rpsObras
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Empresa_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cod_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.CodGrupo_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Status_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtini_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtfim_obr)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                ' Empresas is joined on Empresa_obr = Codigo_emp only to add Desc_emp to the
                ' result columns.
                .Joins.Add(Repositorio.Empresas.TablesNames.Empresas, enumJoinType.Join)
                .Joins(Repositorio.Empresas.TablesNames.Empresas).Empresa_obr.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp
                ' In_ takes codGrupos as a single string, so it must already be the
                ' comma-separated list that the operand expects.
                .Where.CodGrupo_obr.Operator = Operand.In_
                .Where.CodGrupo_obr.Value = codGrupos
                .Query.AddOrderBy(Repositorio.Obras.ColumnNames.Empresa_obr, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(Repositorio.Obras.ColumnNames.Cod_obr, WhereParameter.Dir.ASC)
                .Query.Load()

                Return rpsObras
            End With
        Catch ex As Exception
            Throw
        Finally

            If rpsObras IsNot Nothing Then
                rpsObras.Dispose()
                rpsObras = Nothing
            End If

        End Try

    End Function
    ''' <summary>
    ''' Builds, without loading, the Obras query behind the user-and-company work lists. Obras is
    ''' joined to Empresas on company and to ObrUsr on work and company, then filtered by login, by
    ''' status and optionally by company. Callers add ordering or further filters and then call
    ''' Load.
    ''' </summary>
    Public Function MontarObjetoObrasEmpresasPorUsuarioEmpresa(strLogin As String, intEmpresa As Integer) As Repositorio.Obras

        Dim rpsObras As New Repositorio.Obras

        Try

            rpsObras.Query.AddResultColumn(Repositorio.ObrUsr.ColumnNames.Usr_uo)
            rpsObras.Query.AddResultColumn(Repositorio.ObrUsr.ColumnNames.Obr_uo)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Empresa_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Codigo_emp)
            rpsObras.Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cod_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtini_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtfim_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Uf_obr)
            ' EmpObra and EmpresaObraSelecionada both combine company and work into one key.
            ' Company 1 and work "A10" give "1A10" and "1|A10", and the pipe lets the pair be
            ' split apart again.
            rpsObras.Query.AddResultColumn("CAST(Empresa_obr AS VARCHAR) + Cod_obr", "EmpObra")
            rpsObras.Query.AddResultColumn("CAST(Empresa_obr AS VARCHAR) + '|' + Cod_obr", "EmpresaObraSelecionada")

            ' rpsEmpresas and rpsObrUsr are never loaded. They only supply typed where parameters
            ' for columns of the joined tables.
            Dim rpsEmpresas As New Repositorio.Empresas
            rpsObras.Joins.Add(Repositorio.Empresas.TablesNames.Empresas)
            rpsObras.Joins(Repositorio.Empresas.TablesNames.Empresas).Empresa_obr.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

            Dim rpsObrUsr As New Repositorio.ObrUsr
            ' ObrUsr is matched on both work code and company code, the same pairing the SQL
            ' overloads use.
            rpsObras.Joins.Add(Repositorio.ObrUsr.TablesNames.ObrUsr)
            rpsObras.Joins(Repositorio.ObrUsr.TablesNames.ObrUsr).Cod_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Obr_uo
            rpsObras.Joins(Repositorio.ObrUsr.TablesNames.ObrUsr).Empresa_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Emp_uo
            rpsObrUsr.Where.Usr_uo.Value = strLogin
            rpsObras.Query.AddWhereParemeter(rpsObrUsr.Where.Usr_uo)

            ' The parenthesised group follows the login filter with And, which keeps its Or inside
            ' the group. A row needs the login and either a Status_obr different from Paralizada
            ' or the TerminoFinanceiro condition.
            rpsObras.Query.AddConjunction(WhereParameter.Conj.And)
            rpsObras.Query.OpenParenthesis()
            rpsObras.Where.Status_obr.Operator = WhereParameter.Operand.NotEqual_
            rpsObras.Where.Status_obr.Value = EnumStatusObra.Paralizada

            ' TearOff adds a second Status_obr condition instead of overwriting the first, and its
            ' Or_ conjunction links it to the NotEqual_ test.
            With rpsObras.Where.TearOff.Status_obr
                .Conjuction = WhereParameter.Conj.Or_
                .Value = EnumStatusObra.TerminoFinanceiro
            End With

            rpsObras.Query.CloseParenthesis()

            ' An intEmpresa of 0 or less keeps every company the login has. A positive value keeps
            ' only that company's works.
            If intEmpresa > 0 Then
                rpsEmpresas.Where.Codigo_emp.Value = intEmpresa
                rpsObras.Query.AddWhereParemeter(rpsEmpresas.Where.Codigo_emp)
            End If

            Return rpsObras

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the same unloaded user-and-company work query as
    ''' MontarObjetoObrasEmpresasPorUsuarioEmpresa. It also joins each work's contracts on company
    ''' and work and the contract's person, adding contract and person columns to the results.
    ''' </summary>
    Private Function MontarObjetoObrasEmpresasContratoPorUsuarioEmpresa(strLogin As String, intEmpresa As Integer) As Repositorio.Obras

        Dim rpsObras As New Repositorio.Obras

        Try

            rpsObras.Query.AddResultColumn(Repositorio.ObrUsr.ColumnNames.Usr_uo)
            rpsObras.Query.AddResultColumn(Repositorio.ObrUsr.ColumnNames.Obr_uo)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Empresa_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Codigo_emp)
            rpsObras.Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cod_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtini_obr)
            rpsObras.Query.AddResultColumn(Repositorio.Obras.ColumnNames.Dtfim_obr)

            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.Cod_cont)
            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.Objeto_cont)
            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.Controle_cont)
            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.Status_cont)
            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.CodPes_cont)
            rpsObras.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)

            rpsObras.Query.AddResultColumn("CAST(Empresa_obr AS VARCHAR) + Cod_obr", "EmpObra")

            Dim rpsEmpresas As New Repositorio.Empresas
            rpsObras.Joins.Add(Repositorio.Empresas.TablesNames.Empresas)
            rpsObras.Joins(Repositorio.Empresas.TablesNames.Empresas).Empresa_obr.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

            Dim rpsObrUsr As New Repositorio.ObrUsr
            rpsObras.Joins.Add(Repositorio.ObrUsr.TablesNames.ObrUsr)
            rpsObras.Joins(Repositorio.ObrUsr.TablesNames.ObrUsr).Cod_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Obr_uo
            rpsObras.Joins(Repositorio.ObrUsr.TablesNames.ObrUsr).Empresa_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Emp_uo

            Dim rpsConts As New Repositorio.Contratos()
            rpsObras.Joins.Add(Repositorio.Contratos.TablesNames.Contratos)
            rpsObras.Joins(Repositorio.Contratos.TablesNames.Contratos).Empresa_obr.JoinColumn = Repositorio.Contratos.ColumnNames.Empresa_cont
            rpsObras.Joins(Repositorio.Contratos.TablesNames.Contratos).Cod_obr.JoinColumn = Repositorio.Contratos.ColumnNames.Obra_cont

            rpsObras.Query.AddResultColumn(Repositorio.Contratos.ColumnNames.CodPes_cont)

            ' Pessoas is reached through Contratos rather than Obras. AddJoinCondition ties
            ' Pessoas to the Contratos join on CodPes_cont, and the Cod_pes join column completes
            ' the pairing.
            rpsObras.Joins.Add(Repositorio.Pessoas.Pessoas.ToString(), enumJoinType.Join)

            Dim joinPessoas As Talledex.UAU.DAL.JoinCondition = rpsObras.Joins(Repositorio.Pessoas.Pessoas.ToString()).AddJoinCondition(rpsObras.Joins(Repositorio.Contratos.TablesNames.Contratos), Repositorio.Contratos.Parameters.CodPes_cont, WhereParameter.Operand.Equal)
            joinPessoas.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

            rpsObras.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)


            rpsObrUsr.Where.Usr_uo.Value = strLogin
            rpsObras.Query.AddWhereParemeter(rpsObrUsr.Where.Usr_uo)

            ' The login, status and company filters follow the same rules as
            ' MontarObjetoObrasEmpresasPorUsuarioEmpresa.
            rpsObras.Query.AddConjunction(WhereParameter.Conj.And)
            rpsObras.Query.OpenParenthesis()
            rpsObras.Where.Status_obr.Operator = WhereParameter.Operand.NotEqual_
            rpsObras.Where.Status_obr.Value = EnumStatusObra.Paralizada

            With rpsObras.Where.TearOff.Status_obr
                .Conjuction = WhereParameter.Conj.Or_
                .Value = EnumStatusObra.TerminoFinanceiro
            End With

            rpsObras.Query.CloseParenthesis()

            If intEmpresa > 0 Then
                rpsEmpresas.Where.Codigo_emp.Value = intEmpresa
                rpsObras.Query.AddWhereParemeter(rpsEmpresas.Where.Codigo_emp)
            End If

            Return rpsObras

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
