' Builds the SQL text behind the summarized payment-issue approval views and runs it through
' repository LoadSqlRecordset calls. MontaConsultaProcEmissaoResumido is the shared core. It
' starts from a Dados_Proc entity whose columns and joins come from other members of the class,
' renders it, and then appends raw SQL for the user's work and limit join, the permission filters,
' and the status and approval-count conditions. The methods ending in SQL wrap that core text as a
' derived table named CONSULTA to add TOP and row numbering, a count and sum, or a per-company and
' per-work grouping. The Consultar and Conta methods only execute those strings.
' ConsultarUltimoPrecoComprado stands apart: it returns the most recent unit price of an item code
' for a company and work.
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento
    Implements IDisposable

#Region "Métodos"
    ''' <summary>
    ''' Montar o sql utilizando os campos e relaciomentos 
    ''' do processo para a emissão resumida
    ''' </summary>
    Function MontaConsultaProcEmissaoResumido(ByVal loginUsuario As String, Optional ByVal contadorLinhaConsulta As Byte = 0, Optional ByVal empresa As Integer = 0, _
                                              Optional ByVal obra As String = "", Optional ByVal empresaObra As String = "", Optional ByVal status As String = "0", _
                                              Optional ByVal requestMobile As Boolean = False, Optional ByVal numero_processo As Integer = 0) As String
        ' Any exception is rethrown unchanged with Throw, which keeps its original stack trace;
        ' the Try adds no handling of its own.
        Try

            Dim desDados_proc As New Repositorio.Dados_Proc
            Dim gerProcessoPag As New Comp.GerProcessoPagamento
            Dim objPermissao As New Comp.GerPermissoes
            Dim desParcProc As New Repositorio.Parc_Proc
            Dim sqlBuilder As New System.Text.StringBuilder

            'objeto baseado nos seguintes campos e relacionamentos
            desDados_proc = gerProcessoPag.MontarObjetoCamposProcEmissao
            ' bisCampos is another reference to the entity just built, and the result columns and
            ' expressions below are added to it through the BusinessEntity type.
            Dim bisCampos As DAL.BusinessEntity = desDados_proc
            'função para montar o sql do objeto
            bisCampos.Query.AddResultColumn("User_Proc")
            bisCampos.Query.AddResultColumn("Anexos_proc")
            bisCampos.Query.AddResultColumn("Data_Proc")
            bisCampos.Query.AddResultColumn("TipoDoc_Proc")
            bisCampos.Query.AddResultColumn("Nome_banco")
            bisCampos.Query.AddResultColumn("Descri_banco")
            bisCampos.Query.AddResultColumn("Desc_emp")
            bisCampos.Query.AddResultExpression("EmpObr.descr_obr")

            ' Composite key text such as 1|OB01 (company, a pipe, then work). NULL parts become
            ' empty strings, so the concatenation never yields NULL.
            bisCampos.Query.AddResultExpression("ISNULL(CAST(Dados_Proc.Empresa_proc AS varchar), '')" & _
                                                " + '|' +" & _
                                                "ISNULL(CAST(Dados_Proc.Obra_Proc AS varchar), '')", "EmpObra")
            ' Display label in the form bank-account-description, e.g. 341-1234-Main for bank 341
            ' and account 1234. The BancoConta alias is written inside the expression text instead
            ' of being passed as a separate argument.
            bisCampos.Query.AddResultExpression("ISNULL(CAST(Nome_banco AS varchar), '')" & _
                                                " + '-' + ISNULL(CAST(Conta_Proc AS varchar), '')" & _
                                                " + '-' + ISNULL(CAST(Descri_banco AS varchar), '') AS BancoConta")

            ' statusAprovacao is 1 when the current user has exactly one AprovEmissao row for the
            ' parcel; otherwise it is the parcel's stored ConfEmissao_proc. The login is
            ' quote-doubled before being placed in the literal.
            bisCampos.Query.AddResultExpression(String.Format("CASE" & vbCrLf & _
                                                              "                        WHEN (SELECT COUNT(1)" & vbCrLf & _
                                                              "                              FROM AprovEmissao ae" & vbCrLf & _
                                                              "                              WHERE ae.Empresa_apv = parc_proc.Empresa_proc" & vbCrLf & _
                                                              "                                AND ae.NumProc_apv = parc_proc.Num_Proc" & vbCrLf & _
                                                              "                                AND ae.NumParc_apv = parc_proc.NumParc_Proc" & vbCrLf & _
                                                              "                                AND ae.Obra_apv = parc_proc.Obra_Proc" & vbCrLf & _
                                                              "                                AND ae.Quem_apv = '{0}') = 1 THEN 1" & vbCrLf & _
                                                              "                        ELSE Parc_proc.ConfEmissao_proc" & vbCrLf & _
                                                              "                    END AS statusAprovacao", Replace(loginUsuario, "'", "''")))
            bisCampos.Query.AddResultColumn("Nome_pes", "NomeFornecedor")
            bisCampos.Query.AddResultColumn("Cpf_pes", "CNPJ")
            'objeto baseado nos seguintes relacionamentos
            desDados_proc = gerProcessoPag.MontarObjetoRelacionamentoProcEmissao(desDados_proc)
            'função para montar o relacionamento do objeto
            With desDados_proc
                'Empresas
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                ' The Empresas join matches Parc_Proc.Empresa_proc to Codigo_emp, so it relies on
                ' a join named Parc_Proc already being on the entity after
                ' MontarObjetoRelacionamentoProcEmissao. Because it is an inner join, parcels
                ' whose company row is missing are dropped.
                .Joins("Empresas").AddJoinCondition(.Joins("Parc_Proc"), Repositorio._Parc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                'Pessoas
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                ' Supplier rows are matched on CodForn_Proc = Cod_pes; as an inner join, this
                ' excludes parcels without a matching person.
                .Joins("Pessoas").CodForn_Proc.JoinColumn = "Cod_pes"
            End With


            ' Renders the entity's SELECT with its joins. Everything appended afterwards is raw
            ' SQL that continues this text, so the extra join below has to come before the filter
            ' conditions.
            sqlBuilder.Append(desDados_proc.Query.GenerateSQL("AND"))

            '/*************INNER JOIN/WHERE PARA VERIFICAR SE O USUÁRIO ESTÁ OU NÃO HABILITADO E QUAIS EMPRESA/OBRAS POSSUI PERMISSÃO************/
            '/*************SE ESTA EM ALCADA E POSSUI VALOR SUFICIENTE PARA APROVAR O DOC************/
            sqlBuilder.Append(" INNER JOIN (SELECT * FROM Obras o INNER JOIN ObrUsr ou")
            ' Derived table EmpObr holds the works the user is linked to through ObrUsr, plus any
            ' type-16 Alcada row for that user and company. The LEFT JOIN keeps works with no
            ' limit row, leaving login_alc NULL for them.
            sqlBuilder.Append(" ON ou.Emp_uo = o.Empresa_obr")
            sqlBuilder.Append(" AND ou.Obr_uo = o.cod_obr")
            sqlBuilder.Append(" LEFT JOIN Alcada alc")
            sqlBuilder.Append(" ON ou.Usr_uo = alc.login_alc")
            sqlBuilder.Append(" AND ou.Emp_uo = alc.empresa_alc")
            sqlBuilder.Append(" AND alc.tipo_alc = 16")
            ' When a company/work list is given, it narrows EmpObr to the rows returned by
            ' dbo.fn_ListEmpObr with a comma separator. The separate empresa and obra arguments
            ' are then ignored (see the check further down).
            If empresaObra <> "" Then
                sqlBuilder.Append(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "', ',') AS EMP")
                sqlBuilder.Append(" ON ou.Emp_uo = EMP.Empresa")
                sqlBuilder.Append(" AND ou.Obr_uo = EMP.obra ")
            End If
            ' Only works whose status_obr is below 1 or equal to 3 qualify. The main query then
            ' keeps only parcels whose company and work appear in EmpObr.
            sqlBuilder.Append(" WHERE ou.Usr_uo = '" & Replace(loginUsuario, "'", "''") & "' AND (o.status_obr < 1 OR o.status_obr = 3)")
            sqlBuilder.Append(" ) AS EmpObr")
            sqlBuilder.Append(" ON  parc_proc.Empresa_proc = EmpObr.Empresa_obr")
            sqlBuilder.Append(" AND parc_proc.Obra_Proc = EmpObr.cod_obr")

            '/************WHERE DE PERMISSOES DE EMPRESAS********************/
            sqlBuilder.Append(objPermissao.PermissaoProcessoPgtoFolha(loginUsuario, "Dados_Proc", False, Nothing))

            '/************WHERE DE PERMISSOES DE BANCO CONTA USUARIO ******************/
            sqlBuilder.Append(objPermissao.PermissaoBancoContaUsuario(loginUsuario, "Parc_Proc", "Empresa_proc", "banContParc_proc", "Conta_Proc", True, True))

            ' Like every condition appended from here on, this begins with AND, so it continues a
            ' WHERE clause already present in the text. With status "1" it becomes IN (0,1), with
            ' the default "0" it is IN (0), and with "2,3" it is IN (2,3).
            If status.Contains("1") Then
                sqlBuilder.Append(String.Format(" AND Parc_Proc.ConfEmissao_proc IN (0,{0})", ListaStatusNumerica(status)))
            Else
                sqlBuilder.Append(String.Format(" AND Parc_Proc.ConfEmissao_proc IN ({0})", ListaStatusNumerica(status)))
            End If

            ' Status is split on commas with empty entries dropped, so "0," counts as the single
            ' entry "0".
            Dim razaoAprovacao As String() = status.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            ' Non-mobile requests always take this branch; mobile ones take it only when status is
            ' exactly one entry equal to 0. It keeps parcels the user has not yet approved and
            ' whose total approval count is still below the company's WNAprovEmissao setting,
            ' which defaults to 1 when the company has no such row. Example: with a setting of 2
            ' and one approval by another user, 1 < 2, so the parcel is listed for this user.
            If Not requestMobile Or (razaoAprovacao.Length = 1 And razaoAprovacao(0).Trim() = "0") Then

                sqlBuilder.Append(" AND ( Select COUNT(1) FROM  AprovEmissao ae")
                sqlBuilder.Append(" WHERE  ae.Empresa_apv = parc_proc.Empresa_proc")
                sqlBuilder.Append(" AND ae.NumProc_apv = parc_proc.Num_Proc") '--Número do processo
                sqlBuilder.Append(" AND ae.NumParc_apv = parc_proc.NumParc_Proc") '--Número da parcela
                sqlBuilder.Append(" AND ae.Obra_apv = parc_proc.Obra_Proc")
                sqlBuilder.Append(" AND ae.Quem_apv = '" & Replace(loginUsuario, "'", "''") & "') = 0") '--Login do usuário

                sqlBuilder.Append(" AND ( SELECT COUNT(*) AS QtdeAprovados FROM AprovEmissao ae")
                sqlBuilder.Append(" WHERE  ae.Empresa_apv =  parc_proc.Empresa_proc")
                sqlBuilder.Append(" AND ae.NumProc_apv = parc_proc.Num_Proc") '--Número do processo
                sqlBuilder.Append(" AND ae.NumParc_apv = parc_proc.NumParc_Proc") '--Número da parcela
                sqlBuilder.Append(" AND ae.Obra_apv = parc_proc.Obra_Proc)")
                sqlBuilder.Append(" <")
                sqlBuilder.Append(" ISNULL((")
                sqlBuilder.Append(" SELECT ce.Valor_cfg FROM   ConfigEmpresas ce")
                sqlBuilder.Append(" WHERE  ce.Configuracao_cfg = 'WNAprovEmissao' AND ce.CodEmp_cfg = parc_proc.Empresa_proc), 1)") 'VALOR PADRÃO PARA A CONSULTA SQL, CASO NÃO ESTEJA CONFIGURADO O WORKFLOW

            ElseIf Not requestMobile Or (razaoAprovacao.Length = 1 And razaoAprovacao(0).Trim() = "1") Then
                sqlBuilder.Append(" AND ( Select COUNT(1) FROM  AprovEmissao ae")
                sqlBuilder.Append(" WHERE  ae.Empresa_apv = parc_proc.Empresa_proc")
                sqlBuilder.Append(" AND ae.NumProc_apv = parc_proc.Num_Proc") '--Número do processo
                sqlBuilder.Append(" AND ae.NumParc_apv = parc_proc.NumParc_Proc") '--Número da parcela
                sqlBuilder.Append(" AND ae.Obra_apv = parc_proc.Obra_Proc")
                sqlBuilder.Append(" AND ae.Quem_apv = '" & Replace(loginUsuario, "'", "''") & "') = 1") '--Login do usuário
            End If
            ' Only parcels with StatusParc_proc = 1 are listed, whatever the status argument says
            ' about ConfEmissao_proc.
            sqlBuilder.Append(" AND parc_proc.StatusParc_proc = 1")
            'Verifica se o usuário tem saldo para aprovar
            sqlBuilder.Append(" AND (EmpObr.login_alc IS NULL")
            ' Approval limit check: users without a type-16 Alcada row pass. Otherwise the limit
            ' must cover the value plus additions minus discounts. Example: 1000 + 50 - 30 = 1020
            ' against a limit of 1000 excludes the parcel.
            sqlBuilder.Append(" OR EmpObr.valor_alc >= ((parc_proc.ValorParc_Proc + parc_proc.AcrescParc_Proc) - parc_proc.DescParc_Proc))")
            ' The single company and work filters apply only when no company/work list was given.
            ' An empresa of 0 or a blank obra means no restriction on that part.
            If empresaObra = "" Then
                If empresa > 0 Then
                    sqlBuilder.Append(" AND parc_proc.Empresa_proc = " & empresa)
                End If
                If Not obra.Trim = "" Then
                    sqlBuilder.Append(" AND parc_proc.Obra_Proc = '" & Replace(obra, "'", "''") & "'")
                End If
            End If
            ' A positive process number restricts the result to that process. It is written as a
            ' quoted literal and left to the database to compare with Num_proc.
            If numero_processo > 0 Then
                sqlBuilder.Append(" AND Dados_Proc.Num_proc = '" & numero_processo & "'")
            End If

            ' The text has no ORDER BY, which lets the callers embed it as the derived table
            ' CONSULTA.
            Return sqlBuilder.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated status list into a numeric list for an IN clause. Entries are
    ''' trimmed, parsed as integers and re-rendered, e.g. " 1, 2" gives "1,2". A null status returns
    ''' "0", an empty or comma-only string returns an empty string, and any non-integer entry raises
    ''' ArgumentException.
    ''' </summary>
    Private Shared Function ListaStatusNumerica(ByVal status As String) As String
        If status Is Nothing Then Return "0"
        Dim valores As New List(Of String)
        For Each item As String In status.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim valor As Integer
            If Not Integer.TryParse(item.Trim(), valor) Then
                Throw New ArgumentException("Status inválido.", "status")
            End If
            valores.Add(valor.ToString())
        Next
        Return String.Join(",", valores.ToArray())
    End Function

    ''' <summary>
    ''' Executa a consulta de processos para a exibição na resumido
    ''' </summary>
    ''' <param name="limit">Quantidade de registro que será carregada na consulta. Valor padrão 10, caso não seja informado.</param>
    ''' <param name="whereClausule">Condicional para os campos da consulta, passar APENAS o conteúdo do WHERE sem a palavra reservada.</param>
    ''' <returns>Valor do retorno:  <see cref="UAU.DAL.UAUrecordset"/></returns>
    Function ConsultarProcEmissaoResumido(ByVal loginUsuario As String, Optional ByVal limit As Integer = 10, Optional ByVal whereClausule As String = "", Optional ByVal empresa As Integer = 0, _
                                              Optional ByVal obra As String = "") As Talledex.UAU.DAL.UAUrecordset
        Dim varSQL As String

        Try
            Dim desDados_proc As New Repositorio.Dados_Proc
            Dim retorno As Talledex.UAU.DAL.UAUrecordset

            ' Builds the SQL with the default status "0" in non-mobile mode, then runs it on a
            ' fresh Dados_Proc repository, which here only supplies LoadSqlRecordset.
            varSQL = ConsultarProcEmissaoResumidoSQL(loginUsuario, limit, whereClausule, empresa, obra)

            retorno = desDados_proc.LoadSqlRecordset(varSQL)

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    Function ConsultarProcessoPagamentoPendenteUsuario(ByVal loginUsuario As String, Optional ByVal empresa As Integer = 0, _
                                          Optional ByVal obra As String = "") As Talledex.UAU.DAL.UAUrecordset

        Try
            Dim desDados_proc As New Repositorio.Dados_Proc
            Dim sqlBuilder As New StringBuilder()

            ' Takes the core query with default status "0", no row limit and no extra WHERE, and
            ' wraps it as SELECT * FROM (...) AS CONSULTA, so all matching parcels for the user
            ' are returned.
            sqlBuilder.Append(MontaConsultaProcEmissaoResumido(loginUsuario, 0, empresa, obra))
            sqlBuilder = New StringBuilder(String.Concat("SELECT * FROM (", sqlBuilder.ToString(), ") As CONSULTA"))

            Return desDados_proc.LoadSqlRecordset(sqlBuilder.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna o sql para o método <see cref="ConsultarProcEmissaoResumido"></see>.
    ''' </summary>
    ''' <param name="limit">Quantidade de registro que será carregada na consulta. Valor padrão 10, caso não seja informado.</param>
    ''' <param name="whereClausule">Condicional para os campos da consulta, passar APENAS o conteúdo do WHERE sem a palavra reservada.</param>
    ''' <returns>Valor do retorno:  <see cref="System.String"/></returns>
    Public Function ConsultarProcEmissaoResumidoSQL(ByVal loginUsuario As String, Optional ByVal limit As Integer = 10, Optional ByVal whereClausule As String = "", Optional ByVal empresa As Integer = 0, _
                                              Optional ByVal obra As String = "", Optional ByVal status As String = "0", Optional ByVal requestMobile As Boolean = False, _
                                              Optional ByVal numero_processo As Integer = 0) As String
        Dim sqlBuilder As New System.Text.StringBuilder

        ' The fifth argument (the company/work list) is skipped so the single empresa and obra
        ' filters can apply; the row counter argument is passed as 0.
        sqlBuilder.Append(MontaConsultaProcEmissaoResumido(loginUsuario, 0, empresa, obra, , status, requestMobile, numero_processo))
        ' Wraps the core text as CONSULTA and numbers rows by DtPagParc_Proc ascending into a Row
        ' column; a limit of 10 yields SELECT TOP 10. DtPagParc_Proc must therefore be one of the
        ' inner query's columns.
        sqlBuilder = New System.Text.StringBuilder("SELECT TOP " & limit & " * , ROW_NUMBER() OVER(ORDER BY DtPagParc_Proc ASC) AS Row FROM (" & sqlBuilder.ToString() & ") As CONSULTA")
        ' A blank or whitespace-only whereClausule becomes 1 = 1, so a WHERE is always present.
        ' Otherwise the text is appended unchanged and must not include the WHERE keyword.
        sqlBuilder.Append(" WHERE " & If(Trim(whereClausule) = "", "1 = 1", whereClausule))

        Return sqlBuilder.ToString()
    End Function

    Function ContaProcEmissaoResumido(ByVal loginUsuario As String) As Talledex.UAU.DAL.UAUrecordset
        Dim varSQL As String

        Try
            Dim desDados_proc As New Repositorio.Dados_Proc
            Dim retorno As Talledex.UAU.DAL.UAUrecordset

            ' Runs the count SQL for the user with every other filter left at its default.
            varSQL = ContaProcEmissaoResumidoSQL(loginUsuario)

            retorno = desDados_proc.LoadSqlRecordset(varSQL.ToString())

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o sql para o método <see cref="ContaProcEmissaoResumido"></see>
    ''' </summary>
    ''' <returns>Valor do retorno:  <see cref="System.String"/></returns>
    Function ContaProcEmissaoResumidoSQL(ByVal loginUsuario As String) As String

        Dim sqlBuilder As New StringBuilder()
        sqlBuilder.Append(MontaConsultaProcEmissaoResumido(loginUsuario))
        ' Returns a single row: Quantidade counts the rows of the core query and ValTotProc sums
        ' their ValPagar. With no rows, the count is 0 and the SUM is NULL.
        sqlBuilder = New StringBuilder("SELECT COUNT(*) As Quantidade, SUM(ValPagar) AS ValTotProc FROM (" & sqlBuilder.ToString() & ") As CONSULTA")

        Return sqlBuilder.ToString()
    End Function

    Function ContarProcessoEmissaoResumidoAgrupadoPorObra(ByVal loginUsuario As String) As Talledex.UAU.DAL.UAUrecordset
        Dim varSQL As String

        Try
            Dim desDados_proc As New Repositorio.Dados_Proc
            Dim retorno As Talledex.UAU.DAL.UAUrecordset

            ' Uses the SQL builder with only the login, so no date, bank, account or process
            ' filter is added.
            varSQL = ContarProcessoEmissaoResumidoAgrupadoPorObraSQL(loginUsuario)

            retorno = desDados_proc.LoadSqlRecordset(varSQL.ToString())

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna o sql para o método <see cref="ContarProcessoEmissaoResumidoAgrupadoPorObra"></see>.
    ''' </summary>
    ''' <returns>Valor do retorno:  <see cref="System.String"/></returns>
    Public Function ContarProcessoEmissaoResumidoAgrupadoPorObraSQL(ByVal loginUsuario As String, Optional ByVal inicial As String = "", Optional ByVal final As String = "", Optional ByVal banco As Integer = 0, Optional ByVal conta As String = "", Optional ByVal listaCodigoBanco As List(Of Integer) = Nothing, _
                                              Optional ByVal status As String = "0", Optional ByVal requestMobile As Boolean = False, Optional ByVal numero_processo As Integer = 0) As String

        Dim sqlBuilder As New StringBuilder()
        ' Calls the core builder with row counter 1 and no company, work or company/work list, so
        ' every work the user may see is grouped.
        sqlBuilder.Append(MontaConsultaProcEmissaoResumido(loginUsuario, 1, , , , status, requestMobile, numero_processo))
        ' Groups per company and work. valor sums ValPagar, and quantidade counts non-null
        ' Num_Proc values, so a repeated process number is counted again. Row numbers the groups
        ' by company.
        sqlBuilder = New StringBuilder("SELECT Empresa_Proc AS codEmpresa, Desc_emp AS descricaoEmpresa, Obra_Proc AS codObra, descr_obr AS descricaoObra, SUM(ValPagar) AS valor, COUNT(Num_Proc) As quantidade, ROW_NUMBER() OVER(ORDER BY Empresa_Proc ) AS Row  FROM (" & sqlBuilder.ToString() & ") As CONSULTA")

        ' bolWhere records whether a WHERE has been written, so the first condition added opens
        ' the clause and later ones use AND.
        Dim bolWhere As Boolean = False
        ' A non-empty start date adds both bounds, using final as given; both dates are compared
        ' as quoted, quote-doubled literals.
        If Not inicial = "" Then
            sqlBuilder.AppendLine(String.Format(" WHERE DtPagParc_Proc >= '{0}' AND DtPagParc_Proc <= '{1}'", Replace(inicial, "'", "''"), Replace(final, "'", "''")))
            bolWhere = True
        End If

        ' A specific bank takes precedence: when banco is non-zero, listaCodigoBanco is ignored.
        ' Example: banco 0, no dates and a list {1, 3} yields WHERE banContParc_proc IN (1,3). An
        ' empty or absent list adds nothing.
        If Not banco = 0 Then
            If bolWhere Then
                sqlBuilder.AppendLine(" AND banContParc_proc = '" & banco.ToString() & "'")
            Else
                sqlBuilder.AppendLine(" WHERE banContParc_proc = '" & banco.ToString() & "'")
                bolWhere = True
            End If
        Else
            If bolWhere Then
                If listaCodigoBanco IsNot Nothing AndAlso listaCodigoBanco.Count > 0 Then
                    sqlBuilder.AppendLine(" AND banContParc_proc IN (" & String.Join(",", listaCodigoBanco.ToArray()) & ")")
                End If
            Else
                If listaCodigoBanco IsNot Nothing AndAlso listaCodigoBanco.Count > 0 Then
                    sqlBuilder.AppendLine(" WHERE banContParc_proc IN (" & String.Join(",", listaCodigoBanco.ToArray()) & ")")
                    bolWhere = True
                End If
            End If
        End If

        ' The account filter opens the WHERE itself if neither the dates nor the bank did.
        If Not conta = "" Then
            If bolWhere Then
                sqlBuilder.AppendLine(" AND Conta_Proc = '" & Replace(conta, "'", "''") & "'")
            Else
                sqlBuilder.AppendLine(" WHERE Conta_Proc = '" & Replace(conta, "'", "''") & "'")
                bolWhere = True
            End If
        End If

        ' GROUP BY must follow every WHERE condition, so it is appended last; its columns match
        ' the non-aggregated items of the select list.
        sqlBuilder.AppendLine(" GROUP BY Empresa_proc, Desc_emp, Obra_Proc, descr_obr")
        Return sqlBuilder.ToString()
    End Function

#Region "ConsultarUltimoPrecoComprado"

    ''' <summary>
    ''' Função usada para consolidar o último preço de compra do insumo na obra, na empresa e pela OC.
    ''' </summary>
    ''' <param name="CodEmpresa">Codigo da Empresa</param>
    ''' <param name="CodObra">Codigo da Obra</param>
    ''' <param name="CodInsumo">Codigo do Insumo</param>
    ''' <returns>Valor do retorno:  <see cref="UAU.DAL.UAUrecordset"/></returns>
    Function ConsultarUltimoPrecoComprado(ByVal CodEmpresa As Integer, ByVal CodObra As String, ByVal CodInsumo As String) As UAU.DAL.UAUrecordset
        Dim sql As New StringBuilder
        Dim repItens_Proc As New Repositorio.Itens_Proc
        Dim rst As New UAU.DAL.UAUrecordset

        Try
            With sql
                ' TOP 1 with ORDER BY DataGer_Ocp DESC, NumProc_item DESC picks the item price
                ' from the newest purchase order, breaking ties by the highest process number. No
                ' match returns an empty recordset.
                .Append("SELECT TOP 1 Itens_Proc.ValUnitProc_Item, Itens_Proc.UnidProc_Item  ")
                .Append("FROM Itens_Proc ")
                ' Processos combines processes that have a parcel with StatusParc_proc other than
                ' 2 and processes present in ContasPagas. UNION removes duplicates, so a process
                ' found in both appears once.
                .Append("    INNER JOIN (SELECT Dados_Proc.Empresa_proc, Dados_Proc.Obra_Proc, Dados_Proc.Num_Proc, Dados_Proc.OrdemCompra_Proc")
                .Append("                FROM Dados_Proc ")
                .Append("                INNER JOIN Parc_Proc")
                .Append("                      ON  Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
                .Append("                      AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc")
                .Append("                      AND Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc ")
                .Append("                WHERE  Parc_Proc.StatusParc_proc <> 2")
                .Append("                UNION ")
                .Append("                SELECT DISTINCT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag,")
                .Append("                                ContasPagas.NumProc_Pag, ContasPagas.OrdemCompra_Pag")
                .Append("                FROM   ContasPagas) AS Processos")
                .Append("        ON  Itens_Proc.Empresa_item = Processos.Empresa_proc")
                .Append("        AND Itens_Proc.ObraProc_Item = Processos.Obra_Proc")
                .Append("        AND Itens_Proc.NumProc_Item = Processos.Num_Proc")
                ' Only processes tied to an existing purchase order of the same company and work
                ' are considered, since OrdemCompra is an inner join on the order number.
                .Append("    INNER JOIN OrdemCompra")
                .Append("        ON OrdemCompra.Empresa_Ocp = Processos.Empresa_proc")
                .Append("        AND OrdemCompra.Obra_Ocp = Processos.Obra_Proc")
                .Append("        AND OrdemCompra.NumeroOC_Ocp = Processos.OrdemCompra_Proc ")
                ' The company is concatenated as a number, while the work and item code become
                ' quote-doubled string literals.
                .Append(" WHERE Empresa_Ocp = " & CodEmpresa)
                .Append("   AND Obra_Ocp    = '" & Replace(CodObra, "'", "''") & "' ")
                .Append("   AND CodInsProc_Item   = '" & Replace(CodInsumo, "'", "''") & "' ")
                .Append("ORDER BY DataGer_Ocp DESC, NumProc_item DESC ")
            End With

            rst = repItens_Proc.LoadSqlRecordset(sql.ToString())

            Return rst

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#End Region

End Class
