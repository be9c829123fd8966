' Builds SQL text and runs data-access queries for earning/deduction codes (the view's Tipo_PD
' P/D/other) that are configured at three levels: general rows with CodEmp_PDEmp and
' NumCapRH_PDFunc both 0, company rows with NumCapRH_PDFunc 0, and per-employee rows. The three
' MontaStringViewProvDesc builders combine a caller-supplied view name and WHERE fragments into
' one ordered SELECT, and Case2 calls BuscaParamProvDescFunc to turn an employee's linked company
' pairs into a join. The smaller lookups return a delimited string, a company code or a Boolean.
' MontaLeftJoinVwProvDescGeral joins the view three times, once per level, and
' GravarProventoDescontoGeral validates a record before updating or inserting it by primary key.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Repositorio.BaseLegal
Imports Talledex.UAU.Repositorio.ProvDesc
Imports Talledex.UAU.Dal.ConstantesContext.Pessoas
Imports Talledex.UAU.Repositorio.Biblioteca

Partial Public Class GerProventoDesconto


    ''' <summary>
    ''' Filters by employee scope when the employee has matching ProvDescFunc rows, otherwise by
    ''' company or general scope, then appends the caller's WHERE fragments. The result is a
    ''' StringBuilder the caller must still convert to text.
    ''' </summary>
    Private Function MontaStringViewProvDescCase2(ByVal strView As String, ByVal strNumCap As String, ByVal lngEmpresa As Integer, ByVal strCodigo As String, ByVal strWhereAux As String, ByVal strWHERE As String) As StringBuilder
        Dim strAuxiliar As String = ""
        Dim strSQLAuxiliar As String = ""
        Dim sqlTexto As New StringBuilder
        Dim left_join_Emp_Obr As String = ""

        Try
            strAuxiliar = ""
            strSQLAuxiliar = ""
            Dim mnmArea As String = ""

            ' A non-empty incoming strWHERE seeds the connector with "AND", so RetornaWhereAnd can
            ' tell that later conditions are appended to existing text.
            If If(strWHERE, "") <> "" Then strSQLAuxiliar = "AND"
            ' "0" is treated as no employee, so strNumCap "0" gets the same company or general
            ' filtering as an empty value.
            If strNumCap = "0" Then strNumCap = ""
            If IsNothing(strCodigo) Then strCodigo = ""
            ' Both branches of the Or need strCodigo, and AndAlso also needs strNumCap, so the
            ' lookup runs only when both are non-empty. lngEmpresa is passed where a String is
            ' expected, so 0 becomes "0" and still filters CodEmp_PDFunc. False includes inactive
            ' links.
            If ((strNumCap <> "" And strCodigo <> "") Or (lngEmpresa <> 0 And strCodigo <> "")) AndAlso (strNumCap <> "") Then
                mnmArea = BuscaParamProvDescFunc(strNumCap, lngEmpresa, strCodigo, False)
            End If

            ' BuscaParamProvDescFunc returns "0" when no row matches, and this maps that to an
            ' empty value so the fallback filters below apply.
            If mnmArea = "0" Then mnmArea = ""

            ' The code list goes inside IN (...) unquoted, so strCodigo must already be a
            ' comma-separated list such as "101,102".
            If Len(strCodigo) > 0 Then
                strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                strWHERE = strWHERE & strSQLAuxiliar & " CodProvDesc_PD IN (" & strCodigo & ")"
            End If

            ' A value such as "12|5,12|7" from BuscaParamProvDescFunc goes to fn_ListEmpObr with
            ' ',' as separator. Its Empresa and Obra columns are matched against NumCapRH_PDFunc
            ' and CodEmp_PDEmp, so an INNER JOIN replaces the level filter.
            If If(mnmArea, "") <> "" Then
                left_join_Emp_Obr = " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & mnmArea & "', ',')) EmpObr " & _
                                    "   ON " & strView & ".NumCapRH_PDFunc = EmpObr.Empresa " & _
                                    "   AND " & strView & ".CodEmp_PDEmp = EmpObr.Obra" & vbCrLf
            Else
                ' Without employee pairs, lngEmpresa 5 keeps only company rows (CodEmp_PDEmp = 5,
                ' NumCapRH_PDFunc = 0), and lngEmpresa 0 keeps only general rows.
                If lngEmpresa > 0 Then
                    strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                    strWHERE = strWHERE & strSQLAuxiliar & " CodEmp_PDEmp = " & lngEmpresa & " AND " & "NumCapRH_PDFunc = 0"
                Else
                    strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                    strWHERE = strWHERE & strSQLAuxiliar & " CodEmp_PDEmp = 0 AND " & "NumCapRH_PDFunc = 0"
                End If
            End If

            ' strAuxiliar is written right after the joins, so any WHERE keyword it needs must
            ' come from strWHERE or from the connector RetornaWhereAnd returns.
            If If(strWHERE, "") <> "" Then strAuxiliar = strAuxiliar & strWHERE
            If If(strWhereAux, "") <> "" Then
                strSQLAuxiliar = RetornaWhereAnd(strAuxiliar)
                strAuxiliar = strAuxiliar & strSQLAuxiliar & strWhereAux
            End If


            With sqlTexto
                .AppendLine("SELECT *, CASE " & strView & ".Tipo_PD WHEN 'P' THEN 'P - Provento' WHEN 'D' THEN 'D - Desconto' ELSE 'I - Informativa' END as Tipo ")
                .AppendLine("FROM " & strView)
                ' The employee join must come before the CAP and Pessoas joins because its ON
                ' clause is appended directly after FROM.
                If If(left_join_Emp_Obr, "") <> "" Then .AppendLine(left_join_Emp_Obr)
                .AppendLine("LEFT JOIN CAP ON " & strView & ".Cap_PD = CAP.Codigo_cger")
                .AppendLine("LEFT OUTER JOIN Pessoas ON " & strView & ".CodPesFav_PD = Pessoas.Cod_Pes ")
                .AppendLine(strAuxiliar)
                .AppendLine(" ORDER BY " & strView & ".CodProvDesc_PD ")

            End With

            Return sqlTexto


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike Case2, filters directly on NumCapRH_PDFunc with no employee-pair lookup, and adds
    ''' each row's employee label and company/site from CapacitacaoRH.
    ''' </summary>
    Private Function MontaStringViewProvDescCase3(ByVal strView As String, ByVal strNumCap As String, ByVal lngEmpresa As Integer, ByVal strCodigo As String, ByVal strWhereAux As String, ByVal strWHERE As String) As StringBuilder
        Dim strAuxiliar As String = ""
        Dim strSQLAuxiliar As String = ""
        Dim sqlTexto As New StringBuilder


        Try
            strSQLAuxiliar = ""
            If If(strWHERE, "") <> "" Then strSQLAuxiliar = "AND"

            strAuxiliar = ""
            ' strNumCap is not mapped from "0" here, so "0" produces NumCapRH_PDFunc = 0 AND
            ' CodEmp_PDEmp = lngEmpresa, which is the company-level filter.
            If If(strNumCap, "") <> "" Then
                strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                ' strNumCap is concatenated without quotes, so it must be numeric text. For
                ' example, "12" with company 5 gives NumCapRH_PDFunc = 12 AND CodEmp_PDEmp = 5.
                strWHERE = strWHERE & strSQLAuxiliar & " NumCapRH_PDFunc = " & strNumCap & " AND " & _
                           "CodEmp_PDEmp = " & lngEmpresa
            Else
                If lngEmpresa > 0 Then
                    strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                    strWHERE = strWHERE & strSQLAuxiliar & " CodEmp_PDEmp = " & lngEmpresa & " AND " & "NumCapRH_PDFunc = 0 "
                Else
                    strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                    strWHERE = strWHERE & strSQLAuxiliar & " CodEmp_PDEmp = 0 AND " & "NumCapRH_PDFunc = 0 "
                End If
            End If

            ' The code filter comes after the level filter here, the reverse of Case2, but both
            ' are joined with AND, so the result is the same.
            If Len(strCodigo) > 0 Then
                strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                strWHERE = strWHERE & strSQLAuxiliar & " CodProvDesc_PD IN (" & strCodigo & ")"
            End If

            If If(strWHERE, "") <> "" Then strAuxiliar = strAuxiliar & strWHERE
            If If(strWhereAux, "") <> "" Then
                strSQLAuxiliar = RetornaWhereAnd(strAuxiliar)
                strAuxiliar = strAuxiliar & strSQLAuxiliar & strWhereAux
            End If

            With sqlTexto
                ' nome_pessoa is built as the CapacitacaoRH number, " - " and the person's name,
                ' so employee 12 appears as "12 - " followed by the name.
                .AppendLine("SELECT " & strView & ".*, Pess.nome_pessoa, Pess.Empresa_CapRH, Pess.Obra_CapRH, CASE " & strView & ".Tipo_PD WHEN 'P' THEN 'P - Provento' WHEN 'D' THEN 'D - Desconto' ELSE 'I - Informativa' END as Tipo ")
                .AppendLine("FROM " & strView & "")
                .AppendLine(" LEFT JOIN CAP ON " & strView & ".Cap_PD = CAP.Codigo_cger")
                .AppendLine(" LEFT OUTER JOIN Pessoas ON " & strView & ".CodPesFav_PD = Pessoas.Cod_Pes ")
                .AppendLine(" LEFT JOIN (SELECT Num_CapRH, (CONVERT(VARCHAR,Num_CapRH) + ' - ' + Pessoas.nome_pes) AS nome_pessoa, Empresa_CapRH, Obra_CapRH  ")
                .AppendLine("                   FROM CapacitacaoRH ")
                .AppendLine("                   INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes ")
                ' The derived table matches on both employee number and company, so a row whose
                ' company differs from the employee's Empresa_CapRH gets null label columns
                ' instead of being dropped.
                .AppendLine(" ) AS Pess ON " & strView & ".NumCapRH_PDFunc = Pess.Num_CapRH AND " & strView & ".CodEmp_PDEmp = Empresa_CapRH ")
                .AppendLine(strAuxiliar)
                .AppendLine(" ORDER BY CodProvDesc_PD")
            End With

            Return sqlTexto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters by the eSocial code and not by level, so general, company and employee rows are all
    ''' returned, ordered by CodESocial_PD.
    ''' </summary>
    Private Function MontaStringViewProvDescCase4(ByVal strView As String, ByVal strNumCap As String, ByVal lngEmpresa As Integer, ByVal strCodigo As String, ByVal strWhereAux As String, ByVal strWHERE As String) As StringBuilder
        Dim strAuxiliar As String = ""
        Dim strSQLAuxiliar As String = ""
        Dim sqlTexto As New StringBuilder

        Try

            strSQLAuxiliar = ""
            If If(strWHERE, "") <> "" Then strSQLAuxiliar = "AND"

            strAuxiliar = ""
            If Len(strCodigo) > 0 Then
                strSQLAuxiliar = RetornaWhereAnd(strSQLAuxiliar)
                ' Unlike the IN lists in Case2 and Case3, strCodigo is quoted here as one literal,
                ' so only a single eSocial code can be matched.
                strWHERE = strWHERE & strSQLAuxiliar & " CodESocial_PD = '" & strCodigo & "'"
            End If

            If If(strWHERE, "") <> "" Then strAuxiliar = strAuxiliar & strWHERE
            If If(strWhereAux, "") <> "" Then
                strSQLAuxiliar = RetornaWhereAnd(strAuxiliar)
                strAuxiliar = strAuxiliar & strSQLAuxiliar & strWhereAux
            End If

            With sqlTexto
                .AppendLine("SELECT *, CASE " & strView & ".Tipo_PD WHEN 'P' THEN 'P - Provento' WHEN 'D' THEN 'D - Desconto' ELSE 'I - Informativa' END as Tipo ")
                .AppendLine("FROM " & strView & "")
                .AppendLine("LEFT JOIN CAP ON " & strView & ".Cap_PD = CAP.Codigo_cger")
                .AppendLine("LEFT OUTER JOIN Pessoas ON " & strView & ".CodPesFav_PD = Pessoas.Cod_Pes ")
                .AppendLine(strAuxiliar)
                .AppendLine(" ORDER BY " & strView & ".CodESocial_PD ")
            End With

            Return sqlTexto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the employee/company pairs linked to an employee in ProvDescFunc, optionally for one
    ''' earning/deduction code and company. The result is "0" when nothing matches, otherwise pairs
    ''' such as "12|5,12|7".
    ''' </summary>
    Public Function BuscaParamProvDescFunc(ByVal codigoFuncionario As String, ByVal codigoEmpresa As String, Optional ByVal strProvDesc As String = "", Optional ByVal SomenteAtivo As Boolean = True) As String
        Dim parametros As New CapacitacaoRH
        Dim Retorno As String = "0"
        Try

            With parametros
                ' Distinct, together with CASE mapping nulls to 0, makes each pair appear once and
                ' never as an empty value.
                .Query.AddResultExpression("Distinct CASE WHEN NumCapRH_PDFunc IS NULL THEN 0 ELSE NumCapRH_PDFunc END AS NumCapRH_PDFunc")
                .Query.AddResultExpression("CASE WHEN CodEmp_PDFunc IS NULL THEN 0 ELSE CodEmp_PDFunc END AS CodEmp_PDFunc")
                .Joins.Add("ProvDescFunc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ProvDescFunc").Num_CapRH.JoinColumn = "NumCapRH_PDFunc"
                .Where.Num_CapRH.Value = codigoFuncionario
                .Where.Num_CapRH.Operator = WhereParameter.Operand.Igual


                Dim objProvDescFunc As New ProvDescFunc
                If strProvDesc <> "" Then
                    objProvDescFunc.Where.CodProvDesc_PDFunc.Operator = WhereParameter.Operand.Igual
                    objProvDescFunc.Where.CodProvDesc_PDFunc.Value = strProvDesc
                    .Query.AddWhereParemeter(objProvDescFunc.Where.CodProvDesc_PDFunc)
                End If


                ' Because codigoEmpresa is a String, a caller passing Integer 0 sends "0", which
                ' still adds a CodEmp_PDFunc filter. Only an empty string skips it.
                If codigoEmpresa <> "" Then
                    objProvDescFunc.Where.CodEmp_PDFunc.Value = codigoEmpresa
                    .Query.AddWhereParemeter(objProvDescFunc.Where.CodEmp_PDFunc)
                End If

                If SomenteAtivo Then
                    ' A fresh ProvDescFunc is used so the active flag condition is built apart
                    ' from the code and company conditions added above.
                    objProvDescFunc = New ProvDescFunc
                    objProvDescFunc.Where.AtInat_PDFunc.Value = 0
                    .Query.AddWhereParemeter(objProvDescFunc.Where.AtInat_PDFunc)
                End If

                ' Every condition, including the Num_CapRH filter set on the query object, is
                ' combined with AND.
                .Query.Load("AND")
            End With

            If parametros.RowCount > 0 Then
                Do While Not parametros.DefaultView.EOF

                    ' The "0" default doubles as the first-row marker. Once a pair like "12|5" is
                    ' stored, later rows are added after a comma.
                    If Retorno = "0" Then
                        Retorno = parametros.GetColumn("NumCapRH_PDFunc").ToString & "|" & parametros.GetColumn("CodEmp_PDFunc").ToString
                    Else
                        Retorno = Retorno & "," & parametros.GetColumn("NumCapRH_PDFunc").ToString & "|" & parametros.GetColumn("CodEmp_PDFunc").ToString
                    End If

                    parametros.DefaultView.MoveNext()
                Loop
            End If

            Return Retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the company code when the company has at least one active ProvDescEmp row, filtered
    ''' to one code when strProvDesc is given, and "0" otherwise.
    ''' </summary>
    Public Function BuscaParamProvDescEmp(ByVal codigoEmpresa As Integer, Optional ByVal strProvDesc As String = "") As String
        Dim parametros As New Empresas
        Dim Retorno As String = "0"
        Try

            With parametros
                ' The join and the Codigo_emp filter both target codigoEmpresa, so every row
                ' carries that same code and Distinct leaves at most one row.
                .Query.AddResultExpression("Distinct CASE WHEN CodEmp_PDEmp IS NULL THEN 0 ELSE CodEmp_PDEmp END AS CodEmp_PDEmp ")
                .Joins.Add("ProvDescEmp", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ProvDescEmp").Codigo_emp.JoinColumn = "CodEmp_PDEmp"
                .Where.Codigo_emp.Value = codigoEmpresa
                .Where.Codigo_emp.Operator = WhereParameter.Operand.Igual


                Dim objProvDescEmp As New ProvDescEmp
                If strProvDesc <> "" Then
                    objProvDescEmp.Where.CodProvDesc_PDEmp.Operator = WhereParameter.Operand.Igual
                    objProvDescEmp.Where.CodProvDesc_PDEmp.Value = strProvDesc
                    .Query.AddWhereParemeter(objProvDescEmp.Where.CodProvDesc_PDEmp)
                End If

                ' The active-only condition always applies here. The Func variant can skip it with
                ' SomenteAtivo.
                objProvDescEmp = New ProvDescEmp
                objProvDescEmp.Where.AtInat_PDEmp.Value = 0
                .Query.AddWhereParemeter(objProvDescEmp.Where.AtInat_PDEmp)
                .Query.Load("AND")
            End With

            If parametros.RowCount > 0 Then
                Retorno = parametros.GetColumn("CodEmp_PDEmp").ToString
            End If

            Return Retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the company has an active (AtInat_PDEmp = 0) row for this code. Both Integer
    ''' arguments are interpolated directly into the SQL text.
    ''' </summary>
    Public Function ExisteProvDescAtivoEmpresa(ByVal codigoProvDesc As Integer, ByVal codigoEmpresa As Integer) As Boolean
        Try

            Dim pdEmpresa = New ProvDescEmp
            Dim strQuery = "SELECT CodProvDesc_PDEmp " & vbCrLf &
                           "FROM   ProvDescEmp " & vbCrLf &
                           $"WHERE  CodProvDesc_PDEmp = {codigoProvDesc} " & vbCrLf &
                           $"       AND CodEmp_PDEmp = {codigoEmpresa} " & vbCrLf &
                           "       AND AtInat_PDEmp = 0"

            pdEmpresa.loadDefaultView(strQuery)

            Return pdEmpresa.RowCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns three LEFT JOINs of the same view vwPD under aliases PD, PDE and PDF, one per level.
    ''' A caller can then read the general, company and employee settings of one code side by side
    ''' in a single row.
    ''' </summary>
    Public Function MontaLeftJoinVwProvDescGeral(ByVal codProv As String, ByVal codEmp As String, ByVal numCapRH As String, ByVal outroPD As String, ByVal outroPDE As String, ByVal outroPDF As String, ByVal PD As String, ByVal PDE As String, ByVal PDF As String, ByVal vwPD As String, ByVal planoSaude As Boolean) As String
        Dim sqlJoin As New StringBuilder
        Dim objProv As New GerProventoDesconto

        Try
            Dim rubricaDescontoAssint As String = ""
            Dim rubricaDescontoAssintPDE As String = ""
            Dim rubricaDescontoAssintPDF As String = ""
            ' Without health plan handling, each alias also leaves out rows whose Natureza_PD
            ' equals RubricaDescontoAssistenciaMedica, read from a new GerProventoDesconto
            ' instance.
            If Not planoSaude Then
                Dim rubricaDescontoAssintMedica = objProv.RubricaDescontoAssistenciaMedica
                rubricaDescontoAssint = String.Format(" AND {0}.Natureza_PD NOT IN ('{1}')", PD, rubricaDescontoAssintMedica)
                rubricaDescontoAssintPDE = String.Format(" AND {0}.Natureza_PD NOT IN ('{1}')", PDE, rubricaDescontoAssintMedica)
                rubricaDescontoAssintPDF = String.Format(" AND {0}.Natureza_PD NOT IN ('{1}')", PDF, rubricaDescontoAssintMedica)
            End If

            ' outroPD, outroPDE and outroPDF are added verbatim inside each ON clause, so a
            ' caller's extra conditions stay within that alias's match.
            Dim onPD = String.Format(" {0}.CodProvDesc_PD = {1} AND {2}.CodEmp_PDEmp = 0 AND {3}.NumCapRH_PDFunc = 0 {4}", PD, codProv, PD, PD, outroPD)
            Dim onPDE = String.Format(" {0}.CodProvDesc_PD = {1} AND {2}.CodEmp_PDEmp = {3} AND {4}.NumCapRH_PDFunc = 0 {5}", PDE, codProv, PDE, codEmp, PDE, outroPDE)
            ' For example, codProv 101, codEmp 5 and numCapRH 12 give PDF.CodProvDesc_PD = 101 AND
            ' PDF.CodEmp_PDEmp = 5 AND PDF.NumCapRH_PDFunc = 12. PDE uses the same code and
            ' company with employee 0.
            Dim onPDF = String.Format(" {0}.CodProvDesc_PD = {1} AND {2}.CodEmp_PDEmp = {3} AND {4}.NumCapRH_PDFunc = {5} {6}", PDF, codProv, PDF, codEmp, PDF, numCapRH, outroPDF)

            With sqlJoin
                .AppendLine("")
                .AppendLine(String.Format("LEFT JOIN {0} {1}  ON {2}{3}", vwPD, PD, onPD, rubricaDescontoAssint))
                .AppendLine(String.Format("LEFT JOIN {0} {1} ON {2}{3}", vwPD, PDE, onPDE, rubricaDescontoAssintPDE))
                .AppendLine(String.Format("LEFT JOIN {0} {1} ON {2}{3}", vwPD, PDF, onPDF, rubricaDescontoAssintPDF))
                .AppendLine("")
            End With

            Return sqlJoin.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary> 
    ''' Grava Provento Provento de Funcionários
    ''' </summary> 
    ''' <param name="proventoDesconto"> 
    ''' Objeto de Proventos e descontos
    ''' </param> 
    Public Function GravarProventoDescontoGeral(proventoDesconto As ProvDescInfo, usuarioLogado As String, Optional blnAlteraGrid As Boolean = False, Optional blnValidacoes As Boolean = True) As ResultadoExecucao
        ' pdInfoAntes holds the stored state before an update, so consistency checks can compare
        ' old and new values.
        Dim pdInfoAntes As New ProvDescInfo
        Dim pdInfo As New ProvDesc
        Dim resultado As New ResultadoExecucao
        Dim valido As Boolean = False

        Try

            ' Even when set here, resultado is replaced by the validators' own result whenever a
            ' validator runs.
            resultado.Sucesso = False

            If proventoDesconto Is Nothing Then Throw New ExceptionValidacaoUAU("O Objeto de proventos está nulo!")

            ' The factory may return a validator specific to this code or Nothing. A specific
            ' validator runs before the general rubric checks, and any failure returns its result
            ' at once without saving.
            Dim validadorFactory As IValidacaoProvDesc = ProvDescValidadorFactory.RetornaValidador(proventoDesconto.CodProvDesc_PD)

            If Not IsNothing(validadorFactory) Then
                resultado = validadorFactory.ExecutarValidacao(proventoDesconto)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            validadorFactory = New ValidarRubricaGeral

            If Not IsNothing(validadorFactory) Then
                resultado = validadorFactory.ExecutarValidacao(proventoDesconto)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            With pdInfo
                ' Whether a row exists for the primary key decides between Alter and Insert.
                .LoadByPrimaryKey(proventoDesconto.CodProvDesc_PD)

                If .RowCount > 0 Then ' Se já existir um provento com este código

                    pdInfoAntes = .GetInfoData
                    valido = True
                    ' With blnValidacoes False, the consistency check is skipped and the save goes
                    ' ahead directly.
                    If blnValidacoes Then
                        valido = ValidarConsistenciaProventoDesconto(proventoDesconto, pdInfoAntes)
                    End If

                    If valido Then
                        .Alter(proventoDesconto)
                        resultado.Sucesso = True
                    Else
                        resultado.Sucesso = False
                    End If
                Else

                    valido = True
                    If blnValidacoes Then
                        valido = ValidarConsistenciaProventoDesconto(proventoDesconto, Nothing)

                        ' Codes 3000 to 3999 are rejected only on insert and only when validations
                        ' are on. For example, 3500 fails, while 2999 and 4000 pass this check.
                        ' Existing reserved codes can still be altered.
                        If proventoDesconto.CodProvDesc_PD > 2999 And proventoDesconto.CodProvDesc_PD < 4000 Then
                            valido = False
                            resultado.AddMensagem("Código do provento/desconto entre 3000 a 3999 está reservado pelo sistema.")
                        End If
                    End If

                    If (valido) Then
                        .Insert(proventoDesconto)
                        resultado.Sucesso = True
                    Else
                        resultado.Sucesso = False
                    End If
                End If
                ' On any failure, messages collected in _inconsistenciasGeradas are copied into
                ' the result. Messages already added, such as the reserved-range one, are kept.
                If Not resultado.Sucesso AndAlso Not _inconsistenciasGeradas Is Nothing Then
                    For Each item As InconsistenciasDeTelaInfo In _inconsistenciasGeradas
                        resultado.AddMensagem(item.Mensagem_IDT)
                    Next
                    resultado.Sucesso = False
                End If
            End With

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
