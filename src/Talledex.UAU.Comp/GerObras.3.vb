' Queries and maintains construction-site data for the partial GerObras class. Most methods set
' filters, joins and result columns on the repository collections (Empresas, Obras, ObrUsr,
' ObraResponsavel and others) and call their Load methods. Others compose SQL text and run it
' through LoadSqlRecordset, loadDefaultView or ExecuteSql. User-based lookups go through the
' ObrUsr link between users, companies and sites and keep only sites whose Status_obr is below 1
' or equal to 3. Several methods only return SQL strings for callers to run, no fields are shared
' between methods, and exceptions reach the caller unchanged.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra.Api.V10.Obras
Imports Talledex.UAU.Interfaces.Infra
Imports System.Collections.Specialized

Partial Public Class GerObras
    Implements IDisposable


    ''' <summary>
    ''' Returns the code and description of each company in which the user has at least one site
    ''' with Status_obr below 1 or equal to 3, one row per company ordered by code; the same status
    ''' filter is written out as text in MontarSqlParaSelecionarObrasPorUsuario.
    ''' </summary>
    Public Function ConsultarEmpresaObraPorUsuario(ByVal usuario As String) As Talledex.UAU.Repositorio.Empresas
        Try
            'Criando objeto de collection
            Dim Collection As New Talledex.UAU.Repositorio.Empresas
            With Collection
                'quais campos buscar
                .Query.AddResultColumn(Empresas.ColumnNames.Emp_uo)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)

                ' Empresas links to ObrUsr through Codigo_emp and Emp_uo, then Obras joins ObrUsr
                ' on both Obr_uo = Cod_obr and Emp_uo = Empresa_obr, so a site code is only
                ' matched within its own company.
                .Joins.Add(Repositorio.ObrUsr.Schema.Name, DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.ObrUsr.Schema.Name).Codigo_emp.JoinColumn = Empresas.ColumnNames.Emp_uo
                .Joins.Add(Repositorio.Obras.Schema.Name, DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.Obras.Schema.Name).AddJoinCondition(.Joins(Repositorio.ObrUsr.Schema.Name), Repositorio.ObrUsr.Parameters.Obr_uo, DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                .Joins(Repositorio.Obras.Schema.Name).AddJoinCondition(.Joins(Repositorio.ObrUsr.Schema.Name), Repositorio.ObrUsr.Parameters.Emp_uo, DAL.WhereParameter.Operand.Equal).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
                'Condições de seleção
                Using User As New Repositorio.ObrUsr
                    ' The user filter is built on a temporary ObrUsr and handed to this query; the
                    ' status group that follows is appended to it with AND.
                    User.Where.Usr_uo.Value = usuario
                    .Query.AddWhereParemeter(User.Where.Usr_uo)
                End Using
                .Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                Using Obras As New Repositorio.Obras
                    ' TearOff gives a separate WhereParameter for Status_obr each time, so the
                    ' column can appear twice: first Status_obr < 1, then a second term with value
                    ' 3 that keeps its default operator, the two joined by OR inside the
                    ' parentheses.
                    Dim w As DAL.WhereParameter = Obras.Where.TearOff.Status_obr
                    w.Conjuction = DAL.WhereParameter.Conj.OR_
                    w.Operator = DAL.WhereParameter.Operand.LessThan
                    w.Value = 1
                    .Query.AddWhereParemeter(w)
                    w = Obras.Where.TearOff.Status_obr
                    w.Conjuction = DAL.WhereParameter.Conj.OR_
                    w.Value = 3
                    .Query.AddWhereParemeter(w)
                End Using

                'Carregar collection utilizando os parâmetro AND ou OR
                .Query.CloseParenthesis()

                'Agrupar Resultados
                .Query.AddGroupBy(Empresas.ColumnNames.Emp_uo)
                ' Grouping on both selected columns collapses the repeated company rows that
                ' appear when the user has several qualifying sites in one company.
                .Query.AddGroupBy(Empresas.ColumnNames.Desc_emp)
                'Ordenar resultados
                .Query.AddOrderBy(Empresas.ColumnNames.Emp_uo, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")

            End With
            Return Collection
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Lists code and description of the sites whose Empresa_obr is among the codes in empresas;
    ''' the whole string is used as the value of an IN condition, and rows are ordered by site code.
    ''' </summary>
    Public Function ConsultarObrasPorEmpresa(ByVal empresas As String) As Talledex.UAU.Repositorio.Obras

        Dim Collection As New Talledex.UAU.Repositorio.Obras
        Using Collection
            With Collection
                'quais campos buscar
                .Query.AddResultColumn(Obras.ColumnNames.Cod_obr)
                .Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
                'Condições de seleção
                .Where.Empresa_obr.Operator = WhereParameter.Operand.In
                .Where.Empresa_obr.Value = empresas
                'Ordenar resultados
                .Query.AddOrderBy(Obras.ColumnNames.Cod_obr, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return Collection
        End Using
    End Function

    ''' <summary>
    ''' Loads the company by key only to read its CGC_emp, then runs the SQL text through
    ''' LoadSqlRecordset and returns the ADO Recordset rather than a filled collection. Single
    ''' quotes in cei are doubled so the value stays inside its SQL literal, so O'X is written as
    ''' 'O''X'.
    ''' </summary>
    Public Function ConsultaObrasPorCEIeRaizCNPJ(ByVal cei As String, ByVal empresa As Integer) As Recordset
        Try
            Dim empr As New Talledex.UAU.Repositorio.Empresas()
            Dim sqlObras As String
            Dim obras As New Talledex.UAU.Repositorio.Obras()

            empr.LoadByPrimaryKey(empresa)

            ' Substring(0, 8) takes the first eight characters, the CNPJ root, so CGC_emp must
            ' have at least 8 characters or this throws. For example, "12345678000190" gives the
            ' pattern "%12345678%". Sites come back when they have this CEI and a company whose
            ' CGC contains that part.
            sqlObras = "SELECT obras.Empresa_obr, obras.cod_obr, obras.CEI_obr " _
                                & "FROM empresas INNER JOIN Obras ON obras.Empresa_obr = empresas.Codigo_emp " _
                                & "WHERE obras.CEI_obr = '" & Replace(cei, "'", "''") & "'  " _
                                & " AND CGC_emp like '%" & empr.CGC_emp.Substring(0, 8) & "%'"
            Return obras.LoadSqlRecordset(sqlObras)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Running this and ConsultaObrasPorCEIeRaizCNPJ for the same CEI and company splits the sites
    ''' with that CEI into two sets with no row in common, because a row cannot satisfy both LIKE
    ''' and NOT LIKE.
    ''' </summary>
    Public Function ConsultaPorCEIeRaizCNPJ(ByVal cei As String, ByVal empresa As Integer) As Recordset
        Try
            Dim empr As New Talledex.UAU.Repositorio.Empresas()
            Dim sqlObras As String
            Dim obras As New Talledex.UAU.Repositorio.Obras()

            empr.LoadByPrimaryKey(empresa)

            ' Same query as ConsultaObrasPorCEIeRaizCNPJ with NOT LIKE: sites carrying this CEI
            ' under companies whose CGC does not contain the eight characters taken from the given
            ' company. The same minimum length of 8 applies to CGC_emp.
            sqlObras = "SELECT obras.Empresa_obr, obras.cod_obr, obras.CEI_obr " _
                                & "FROM empresas INNER JOIN Obras ON obras.Empresa_obr = empresas.Codigo_emp " _
                                & "WHERE obras.CEI_obr = '" & Replace(cei, "'", "''") & "'  " _
                                & " AND CGC_emp not like '%" & empr.CGC_emp.Substring(0, 8) & "%'"
            Return obras.LoadSqlRecordset(sqlObras)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Takes no CEI and returns the same three columns as the CEI variants, so the recordsets can
    ''' be read with the same field names.
    ''' </summary>
    Public Function ConsultaObrasPorRaizCNPJ(ByVal empresa As Integer) As Recordset
        Try
            Dim empr As New Talledex.UAU.Repositorio.Empresas()
            Dim sqlObras As String
            Dim obras As New Talledex.UAU.Repositorio.Obras()

            empr.LoadByPrimaryKey(empresa)

            ' Every site of every company whose CGC contains the first eight characters of this
            ' company's CGC_emp. That includes this company's own sites.
            sqlObras = "SELECT obras.Empresa_obr, obras.cod_obr, obras.CEI_obr " _
                                & "FROM empresas INNER JOIN Obras ON obras.Empresa_obr = empresas.Codigo_emp " _
                                & "WHERE CGC_emp like '%" & empr.CGC_emp.Substring(0, 8) & "%'"
            Return obras.LoadSqlRecordset(sqlObras)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns full Obras rows for the company with Status_obr 0 or 3 that have at least one
    ''' capacitacaorh row for the same company and site. Inside the EXISTS subquery, cod_obr refers
    ''' to the outer OBRAS row, so the check runs separately for each site.
    ''' </summary>
    Public Function ConsultarObrasComFuncionarios(ByVal empresa As Integer) As Obras
        Dim obras As Obras
        Dim strSQL As New StringBuilder

        Try

            obras = New Obras
            With strSQL
                .AppendLine("SELECT * FROM OBRAS ")
                .AppendLine(" WHERE status_obr IN (0,3)")
                ' empresa is an Integer, so it is formatted straight into the text without quotes,
                ' both here and in the subquery.
                .AppendLine(String.Format("  AND empresa_obr = {0}", empresa))
                .AppendLine(String.Format("  AND EXISTS (SELECT 1 FROM capacitacaorh WHERE empresa_caprh = {0} AND cod_obr = obra_caprh)", empresa))
            End With
            obras.loadDefaultView(strSQL.ToString())

        Catch ex As Exception
            Throw
        End Try

        Return obras
    End Function
    ''' <summary>
    ''' True when the company has a site with Status_obr 0 or 3 that has a capacitacaorh row. With
    ''' empresa 5 and obra "" every site of company 5 is checked; with obra "A1" only site A1 of
    ''' company 5 is checked.
    ''' </summary>
    Public Function ValideSeEmpresaOuObraTemFuncionarios(empresa As Integer, Optional obra As String = "") As Boolean
        Dim obras As Obras
        Dim strSQL As New StringBuilder

        Try

            obras = New Obras
            With strSQL
                .AppendLine("SELECT 1 FROM Obras WHERE Status_obr IN (0,3) ")
                .AppendLine(String.Format("  AND Empresa_obr = {0} ", empresa))

                ' An empty obra adds no site condition; otherwise single quotes in it are doubled
                ' before it goes into the literal.
                If obra <> "" Then
                    .AppendLine(String.Format(" AND cod_obr = '{0}' ", Replace(obra, "'", "''")))
                End If

                .AppendLine(String.Format("  AND EXISTS (SELECT 1 FROM capacitacaorh WHERE empresa_caprh = {0} AND cod_obr = obra_caprh)", empresa))
            End With
            obras.loadDefaultView(strSQL.ToString())

        Catch ex As Exception
            Throw
        End Try

        ' SELECT 1 gives one row per matching site, so any row at all makes the result True.
        Return obras.RowCount > 0
    End Function

    ''' <summary>
    ''' Works out one identifier for the origin and one for the destination, then returns a message
    ''' when they are equal and Nothing when they differ. Each side tries, in order: the site's
    ''' CEI_obr when not empty; the company's CGC_emp when TipoInsc_emp is 1; the Valor_cfg of its
    ''' WFolhaCEIEmpresa setting with Tipo_cfg 11; and otherwise stays Nothing.
    ''' </summary>
    Public Function ValidaIdentificadoresEmpresaEObra(ByVal EmpresaOrigem As Integer, ByVal ObraOrigem As String,
                                                      ByVal EmpresaDestino As Integer, ByVal ObraDestino As String) As String
        Dim Obra As New Talledex.UAU.Repositorio.Obras
        Dim Config As New Talledex.UAU.Repositorio.ConfigEmpresas
        Dim Empresa As New Talledex.UAU.Repositorio.Empresas
        Dim gerEmpresa As New GerEmpresas
        Dim msgValidacao As String
        Dim identificadorEmpresaObraOrigem As String
        Dim identificadorEmpresaObraDestino As String

        msgValidacao = Nothing
        identificadorEmpresaObraOrigem = Nothing
        identificadorEmpresaObraDestino = Nothing

        Try
            Obra = ConsultarObras(EmpresaOrigem, ObraOrigem)
            ' ConsultarObras fills Obra for this company and site; an empty CEI_obr falls through
            ' to the company-level identifier.
            If Obra.CEI_obr <> "" Then
                identificadorEmpresaObraOrigem = Obra.CEI_obr
            Else
                Empresa = gerEmpresa.ConsultarEmpresaChave(EmpresaOrigem)
                If Empresa.TipoInsc_emp = 1 Then
                    identificadorEmpresaObraOrigem = Empresa.CGC_emp
                Else
                    With Config
                        .Where.CodEmp_cfg.Value = EmpresaOrigem
                        .Where.Configuracao_cfg.Value = "WFolhaCEIEmpresa"
                        .Where.Tipo_cfg.Value = 11
                        ' The same Config object is loaded again for the destination below, with
                        ' its filter values replaced.
                        .Query.Load()
                        If Config.RowCount > 0 Then
                            identificadorEmpresaObraOrigem = .Valor_cfg
                        End If
                    End With
                End If
            End If

            Obra = ConsultarObras(EmpresaDestino, ObraDestino)
            If Obra.CEI_obr <> "" Then
                identificadorEmpresaObraDestino = Obra.CEI_obr
            Else
                Empresa = gerEmpresa.ConsultarEmpresaChave(EmpresaDestino)
                If Empresa.TipoInsc_emp = 1 Then
                    identificadorEmpresaObraDestino = Empresa.CGC_emp
                Else
                    With Config
                        .Where.CodEmp_cfg.Value = EmpresaDestino
                        .Where.Configuracao_cfg.Value = "WFolhaCEIEmpresa"
                        .Where.Tipo_cfg.Value = 11
                        .Query.Load()
                        If Config.RowCount > 0 Then
                            identificadorEmpresaObraDestino = .Valor_cfg
                        End If
                    End With
                End If
            End If

            ' VB string equality treats Nothing as an empty string, so two sides that found no
            ' identifier, or one Nothing and one empty, also produce the message.
            If identificadorEmpresaObraOrigem = identificadorEmpresaObraDestino Then
                msgValidacao = String.Format("É necessário que a empresa ou obra de destino tenha identificador diferente da empresa ou obra de origem.")
            End If

            Return msgValidacao

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists, for the user, each budget with its site and company. ObrUsr joins Obras on site and
    ''' company, Empresas joins through Obras.Empresa_obr, and Orcamento joins on both company and
    ''' site, so a user-site link without a budget gives no row and one with several budgets gives
    ''' several rows.
    ''' </summary>
    Public Function ConsultarOrcamentoPorUsuario(ByVal usuario As String) As Talledex.UAU.Repositorio.ObrUsr
        Dim col As New Talledex.UAU.Repositorio.ObrUsr
        Try
            Using col
                With col
                    'quais campos buscar
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Cod_orc)
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Desc_orc)
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Cod_obr)
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Descr_obr)
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Codigo_emp)
                    .Query.AddResultColumn(ObrUsr.ColumnNames.Desc_emp)

                    .Joins.Add(Repositorio.Obras.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(Repositorio.Obras.Schema.Name).Obr_uo.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
                    .Joins(Repositorio.Obras.Schema.Name).Emp_uo.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

                    .Joins.Add(Repositorio.Empresas.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(Repositorio.Empresas.Schema.Name).AddJoinCondition(.Joins(Repositorio.Obras.Schema.Name), Repositorio.Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

                    .Joins.Add(Repositorio.Orcamento.Schema.Name, JoinParameter.enumJoinType.InnerJoin)
                    .Joins(Repositorio.Orcamento.Schema.Name).AddJoinCondition(.Joins(Repositorio.Obras.Schema.Name), Repositorio.Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Orcamento.ColumnNames.Empresa_orc
                    .Joins(Repositorio.Orcamento.Schema.Name).AddJoinCondition(.Joins(Repositorio.Obras.Schema.Name), Repositorio.Obras.Parameters.Cod_obr, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Orcamento.ColumnNames.Obra_orc

                    'Condições de seleção
                    .Where.Usr_uo.Value = usuario

                    'carregando
                    .Query.Load()
                End With
            End Using

            Return col

        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only builds SQL text and runs nothing. The user name is trimmed and its single quotes are
    ''' doubled, and rows are ordered by company, then site.
    ''' </summary>
    Public Function MontarSqlParaSelecionarObrasPorUsuario(ByVal usuario As String, Optional codigoGrupoObra As String = "") As String
        Try
            Dim sb As New System.Text.StringBuilder()
            With sb
                .Append("SELECT ")
                .Append("Usr_uo,")
                .Append("Empresa_obr,")
                .Append("Desc_emp,")
                .Append("Cod_obr,")
                .Append("Descr_obr,")
                .Append("Dtini_obr,")
                .Append("Dtfim_obr ")
                .Append("FROM Empresas ")
                .Append("INNER JOIN ObrUsr ON Codigo_emp = Emp_uo ")
                .Append("INNER JOIN Obras ON Obr_uo = Cod_obr AND Emp_uo = Empresa_obr ")
                .Append("WHERE ( Status_obr < 1 OR Status_obr = 3 )")
                .Append("AND Usr_uo = '" & Replace(Trim(usuario), "'", "''") & "'")
                ' A non-empty group code matches that group and every group beneath it: "01"
                ' matches "01" and "01.02" but not "010", because the LIKE pattern needs the dot
                ' after the code.
                If Not codigoGrupoObra.Equals("") Then
                    .Append(" AND  ( CodGrupo_obr = '" & Replace(codigoGrupoObra, "'", "''") & "' OR CodGrupo_obr LIKE '" & Replace(codigoGrupoObra, "'", "''") & ".%') ")
                End If
                .Append("ORDER BY Empresa_obr,Cod_obr")
            End With
            Return sb.ToString
        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the site's planning usage type, from TipoUtilFis_Obr when TipoConsultaUtilizacao is
    ''' 1 or from TipoUtilFin_Obr when it is 2, and 0 when company and site match no row.
    ''' </summary>
    Public Function ConsultarTipoUtilizacaoPlanejamentoObra(ByVal TipoConsultaUtilizacao As Byte, ByVal Empresa As Integer, ByVal Obra As String) As Integer
        Try
            Dim obras As New Talledex.UAU.Repositorio.Obras
            With obras
                If TipoConsultaUtilizacao = 1 Then
                    ' Both branches use the alias TipoUtilizacao so the single read below works
                    ' for either column; only the values 1 and 2 add that aliased column.
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.TipoUtilFis_Obr, "TipoUtilizacao")
                ElseIf TipoConsultaUtilizacao = 2 Then
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.TipoUtilFin_Obr, "TipoUtilizacao")
                End If

                .Where.Empresa_obr.Value = Empresa
                .Where.Empresa_obr.Operator = WhereParameter.Operand.Equal
                .Where.Cod_obr.Value = Obra
                .Where.Cod_obr.Operator = WhereParameter.Operand.Equal
                .Query.Load()
            End With

            If obras.DefaultView.RecordCount > 0 Then
                Return CInt(obras.DefaultView.Fields("TipoUtilizacao").Value)
            Else
                Return 0
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the site's ApropriarCustoDtPgto_Obr converted with CBool, and False when company and
    ''' site match no row.
    ''' </summary>
    Public Function ConsultarSeApropriacaoPorDataPagamento(ByVal Empresa As Integer, ByVal Obra As String) As Boolean
        Try
            Dim obras As New Talledex.UAU.Repositorio.Obras
            With obras
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.ApropriarCustoDtPgto_Obr, "Apropriacao")
                .Where.Empresa_obr.Value = Empresa
                .Where.Empresa_obr.Operator = WhereParameter.Operand.Equal
                .Where.Cod_obr.Value = Obra
                .Where.Cod_obr.Operator = WhereParameter.Operand.Equal
                .Query.Load()
            End With

            If obras.DefaultView.RecordCount > 0 Then
                Return CBool(obras.DefaultView.Fields("Apropriacao").Value)
            Else
                Return False
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text made from the format template of
    ''' ConsultarObrasEEmpresasQueTenhamTomador(True). {0} is filled with the first day of
    ''' DataReferencia's month, formatted for the database, and {1} with NumCAPRH. Any day in the
    ''' same month gives the same text, and DataReferencia must be convertible by CDate or this
    ''' throws.
    ''' </summary>
    Public Function ConsultarObrasDaEmpresaLotacaoDoFuncionarioQueTenhamTomador(ByVal NumCAPRH As Integer, ByVal DataReferencia As String) As String
        Dim Sql As New StringBuilder

        Sql.AppendFormat(ConsultarObrasEEmpresasQueTenhamTomador(True), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(DataReferencia)), False), NumCAPRH)

        Return Sql.ToString
    End Function


    ''' <summary>
    ''' Consulta Empresa Parametro Proposta
    ''' </summary>
    ''' <param name="intEmpresa">Empresa a ser consultada</param>
    ''' <param name="strObra">Obra a ser consultada</param>
    ''' <returns>ObraParametroProposta</returns>
    Public Function ConsultarObraParametroPropostaPorEmpresaObra(ByVal intEmpresa As Integer, ByVal strObra As String) As ObraParametroProposta
        ' Loads the ObraParametroProposta rows whose Empresa_opp and Obra_opp match the arguments.
        Dim objObraParametroProposta As ObraParametroProposta = New ObraParametroProposta
        Try
            With objObraParametroProposta
                .Where.Empresa_opp.Value = intEmpresa
                .Where.Obra_opp.Value = strObra

                .Query.Load()

            End With

            Return objObraParametroProposta
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block disposes the object and clears the local on every path, including
            ' the normal return.
            If Not objObraParametroProposta Is Nothing Then
                objObraParametroProposta.Dispose()
                objObraParametroProposta = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Loads the ObraBlocoEtapa rows matching company and site. The company code is a Short here,
    ''' while the other methods in this class take an Integer.
    ''' </summary>
    Public Function ConsultarObraBlocoEtapaPorEmpresaObra(ByVal shEmpresa As Short, ByVal strObra As String) As Talledex.UAU.Repositorio.ObraBlocoEtapa
        Try
            Using objObraBlocoEtapa As New ObraBlocoEtapa
                With objObraBlocoEtapa
                    .Where.Empresa_obe.Value = shEmpresa
                    .Where.Obra_obe.Value = strObra

                    .Query.Load()

                End With

                Return objObraBlocoEtapa
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " Responsável da Obra "

    ''' <summary>
    ''' Insere um novo Responsável da Obra.
    ''' </summary>
    ''' <param name="Info">ObraResponsavel Info.</param>
    ''' <returns>Retorna Verdadeiro ou Falso</returns>
    Public Function InserirResponsavel(ByVal Info As ObraResponsavelInfo) As Boolean

        ' Returns True once Insert completes; a failure reaches the caller as an exception, never
        ' as False.
        Try
            Dim objObraResponsavel As New ObraResponsavel
            objObraResponsavel.Insert(Info)
            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Altera Responsavel Info conforme Propriedades da Info.
    ''' </summary>
    ''' <param name="Info">Responsavel da Obra Info.</param>
    ''' <returns>Retorna Verdadeiro ou Falso.</returns>
    Public Function AtualizarResponsavel(ByVal Info As ObraResponsavelInfo) As Boolean

        ' As with the insert, success returns True and any failure in Alter is rethrown rather
        ' than returning False.
        Try
            Dim objObraResponsavel As New ObraResponsavel
            objObraResponsavel.Alter(Info)
            Return True
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Atualiza Responsavel principal na ObraResponsavel.
    ''' </summary>
    ''' <param name="empresa_oresp">Empresa.</param>
    ''' <param name="obra_oresp">Obra.</param>
    Public Function AtualizarResponsavelPrincipal(ByVal empresa_oresp As Integer,
                                                  ByVal obra_oresp As String) As Boolean
        ' Builds UPDATE ObraResponsavel SET RespPrincipal_oresp = 0 for every responsible person
        ' of the site. Company and site go in as named parameters whose Name values are written
        ' into the WHERE clause, so their values are not put into the text. Nothing here marks a
        ' new principal.
        Dim params As New ListDictionary
        Dim strSQL As New StringBuilder

        Try
            With params
                .Add(ObraResponsavel.Parameters.Empresa_oresp, empresa_oresp)
                .Add(ObraResponsavel.Parameters.Obra_oresp, obra_oresp)
            End With
            With strSQL
                .Append("UPDATE ObraResponsavel SET ")
                .AppendFormat("{0} = {1} ", ObraResponsavel.ColumnNames.RespPrincipal_oresp, 0)
                .Append("WHERE ")
                .AppendFormat("{0} = {1} AND ", ObraResponsavel.ColumnNames.Empresa_oresp,
                     ObraResponsavel.Parameters.Empresa_oresp.Name)
                .AppendFormat("{0} = {1} ", ObraResponsavel.ColumnNames.Obra_oresp,
                     ObraResponsavel.Parameters.Obra_oresp.Name)

            End With

            Dim objObraResponsavel As New ObraResponsavel
            ' adCmdText makes ADO treat the string as SQL text, and the ListDictionary supplies
            ' the values for the named parameters in the WHERE clause.
            objObraResponsavel.ExecuteSql(strSQL.ToString, _
                                         params, _
                                         CommandTypeEnum.adCmdText)
            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Exclui Responsavel.
    ''' </summary>
    ''' <param name="empresa_oresp">Empresa.</param>
    ''' <param name="obra_oresp">Obra.</param>
    ''' <param name="codpes_oresp">Codigo da Pessoa.</param>
    Public Function ExcluirResponsavel(ByVal empresa_oresp As Integer,
                                       ByVal obra_oresp As String,
                                       ByVal codpes_oresp As Integer) As Boolean


        ' Delete takes the person code first, then company and site, which is a different order
        ' from this method's parameters.
        Try
            Dim objObraResponsavel As New ObraResponsavel

            objObraResponsavel.Delete(codpes_oresp, empresa_oresp, obra_oresp)
            Return True
        Catch ex As Exception
            Throw
        End Try


    End Function

#End Region

End Class
