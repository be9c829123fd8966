' Reads hour banks, their links to unions and companies, their closing months and employees'
' compensation entries, and returns each result as a filled repository object. Every method
' creates its own repository, fills it either through LoadByPrimaryKey or by passing SQL text to
' loadDefaultView, returns it to the caller and rethrows any exception. Several period searches
' share one overlap test: a record matches when the given start falls inside its range, when the
' given end does, or when the given range contains the record's start. No method shown here reads
' or changes instance state, so the calls need no order.
Imports System.Text
Imports Talledex.UAU.Comp.Folha.BancoHoras
Imports Talledex.UAU.Infra

<ComClass()>
Partial Public Class GerBancoHoras
    Dim _listaBancoHoras As New List(Of EntidadeBancoDeHora)
    Private Const colunasImp As String = "Empresa, Obra, Matricula, Mes folha, Tipo, Qtdehoras, Data de lancamento"

    Public Function ConsultarBancoHorasPorChave(ByVal codBCH As Integer) As Repositorio.BancoHoras
        Dim obj As New Repositorio.BancoHoras
        Try
            obj.LoadByPrimaryKey(codBCH)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The nome argument is used as the person key, not as a name. The result is an empty string
    ''' when no person has that key.
    ''' </summary>
    Public Function RetornarNomeFuncionario(ByVal nome As Integer) As String
        Dim oPessoas As New GerPessoas
        Dim oPes As New Repositorio.Pessoas
        Dim objNome As String = String.Empty

        Try
            oPes = oPessoas.ConsultarPessoasPorChave(nome)
            If oPes.RowCount > 0 Then
                objNome = oPes.Nome_pes
            End If
            Return objNome
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarBancoHoraSindicatoPorChave(ByVal numBHS As Integer) As Repositorio.BancoHoraSindicato

        Dim obj As New Repositorio.BancoHoraSindicato
        Try
            obj.LoadByPrimaryKey(numBHS)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarBancoHoraFechamentoPorChave(ByVal numBHF As Integer) As Repositorio.BancoHoraFechamento

        Dim obj As New Repositorio.BancoHoraFechamento
        Try
            obj.LoadByPrimaryKey(numBHF)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The key is passed to LoadByPrimaryKey as employee first and sequence second, which is the
    ''' reverse of this method's own parameter order.
    ''' </summary>
    Public Function ConsultarCapRHBancoHorasPorChave(ByVal numSeq As Integer, ByVal numCapRH As Integer) As Repositorio.CapRHBancoHoras

        Dim obj As New Repositorio.CapRHBancoHoras
        Try
            obj.LoadByPrimaryKey(numCapRH, numSeq)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Status 1 is compensacaoManual in enStatusBanco, so only manual compensations of the month
    ''' are returned, and only their sequence column is loaded. dataFolha is placed into the SQL
    ''' text exactly as given, with no quotes added, so the caller must pass it already written as a
    ''' literal the database accepts.
    ''' </summary>
    Public Function ConsultarCompensacaoPorMesFolha(ByVal numCapRhBH As Integer, ByVal dataFolha As String) As Repositorio.CapRHBancoHoras

        Dim obj As New Repositorio.CapRHBancoHoras
        Try
            obj.loadDefaultView(String.Format(" SELECT NumSeq_CapRHBH " & _
                                    "FROM CapRHBancoHoras " & _
                                    "WHERE NumCapRh_CapRhBH = {0} " & _
                                    "AND DataFolha_CapRhBH = {1} " & _
                                    "AND StatusBanco_CapRhBH = 1 ", numCapRhBH, dataFolha))
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' CShort throws an OverflowException for codes outside the Int16 range, so such codes never
    ''' reach the lookup. An unknown code yields an empty string rather than Nothing.
    ''' </summary>
    Public Function ConsultarDescricaoProvDescBancoHoras(ByVal codProv As Integer) As String

        Dim objBd As New Repositorio.ProvDesc

        Try
            objBd.LoadByPrimaryKey(CShort(codProv))
            If (objBd.RowCount = 0) Then
                Return ""
            Else
                Return objBd.Descricao_PD
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The history key is loaded as payroll date first and employee second.
    ''' </summary>
    Public Function ConsultarCapRhHistoricoPorChave(ByVal numCapRH As Integer, ByVal dataFolhaCapRH As Date) As Repositorio.CapRhHistorico

        Dim obj As New Repositorio.CapRhHistorico
        Try
            obj.LoadByPrimaryKey(dataFolhaCapRH, numCapRH)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The inner joins drop any link whose union, union person or company has no matching row. A
    ''' sindicato of 0 means no union filter. semTermino keeps only links that have no end date.
    ''' Rows come back ordered by the union's person code.
    ''' </summary>
    Public Function ConsultarSindicatosPorBancoHora(ByVal codigoBancoHoras As Integer, Optional ByVal sindicato As Integer = 0, Optional ByVal semTermino As Boolean = False) As Repositorio.BancoHoraSindicato
        Dim obj As New Repositorio.BancoHoraSindicato
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT s.CodigoSind_Sind, ")
            strSQL.AppendLine("p.nome_pes, ")
            strSQL.AppendLine("emp.desc_emp, ")
            strSQL.AppendLine("bhs.* ")
            strSQL.AppendLine("FROM   BancoHoraSindicato  AS bhs ")
            strSQL.AppendLine("INNER JOIN Sindicato  AS s ")
            strSQL.AppendLine("ON  bhs.CodSind_bhs = s.CodPes_Sind ")
            strSQL.AppendLine("INNER JOIN PESSOAS  AS p ")
            strSQL.AppendLine("ON  s.CodPes_Sind = p.cod_pes ")
            strSQL.AppendLine("INNER JOIN EMPRESAS  AS emp ")
            strSQL.AppendLine("ON  bhs.CodEmp_bhs = emp.Codigo_emp ")
            strSQL.AppendLine("WHERE  bhs.CodBch_bhs = " & codigoBancoHoras)

            If (sindicato <> 0) Then
                strSQL.AppendLine(" AND  bhs.CodSind_bhs = " & sindicato)
            End If

            If (semTermino) Then
                strSQL.AppendLine(" AND  bhs.DataTermino_bhs IS NULL ")
            End If

            strSQL.AppendLine("ORDER BY s.CodPes_Sind ")

            obj.loadDefaultView(strSQL.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the bank code and closing-month columns are loaded, so other BancoHoraFechamento fields
    ''' stay empty on the returned object.
    ''' </summary>
    Public Function ConsultarFechamentoPorBancoHora(ByVal codigoBancoHoras As Integer) As Repositorio.BancoHoraFechamento
        Dim obj As New Repositorio.BancoHoraFechamento
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(String.Format("SELECT Numbh_bchf,MesFechamento_bchf FROM BancoHoraFechamento WHERE Numbh_bchf = {0}", codigoBancoHoras))

            obj.loadDefaultView(strSQL.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os bancos de horas que estão dentro do periodo
    ''' </summary>
    Public Function ConsultarBancoHorasExistentePorPeriodo(ByVal dataInicio As String, ByVal dataFim As String, Optional ByVal codBancoHorasDif As Integer = 0) As Repositorio.BancoHoras

        ' The bank's validity range is compared with the given dates; dataInicio must parse with
        ' CDate, and dataFim may be empty. When dataFim is empty, only banks whose range contains
        ' dataInicio match. A bank with a null TerminoVigencia_bch fails every "<=" test, because
        ' a comparison with NULL is not true in SQL, so such a bank can match only through the
        ' third clause, which needs dataFim.
        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder

        Try
            sql.Append(String.Format(" SELECT * 
                            FROM BancoHoras
                            WHERE (({0} >= InicioVigencia_bch AND {1}   <= TerminoVigencia_bch) ", FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataInicio), True)))

            ' With both dates given, a bank also matches if it contains dataFim, or if it starts
            ' inside the searched range. For example, a search over months 3 to 8 finds a bank
            ' valid over months 6 to 12 through the third clause, even though it does not contain
            ' month 3.
            If dataFim <> "" Then
                sql.AppendLine(String.Format(" Or ({0} >= InicioVigencia_bch AND {1}  <= TerminoVigencia_bch) ", FormatarDataBD(CDate(dataFim), True), FormatarDataBD(CDate(dataFim), True)))
                sql.AppendLine(String.Format(" Or ({0} <= InicioVigencia_bch AND {1}  >= InicioVigencia_bch) ", FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataFim), True)))
            End If
            ' The closing parenthesis groups the OR clauses, so the exclusion below applies to
            ' every match and not only to the last clause.
            sql.AppendLine(") ")

            ' codBancoHorasDif lets an edit check for overlaps while ignoring the bank being
            ' edited. A value of 0 adds no filter.
            If codBancoHorasDif <> 0 Then
                sql.AppendLine(String.Format(" AND Codigo_bch <> {0} ", codBancoHorasDif))
            End If

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same overlap test to the validity ranges of union links, limited to one union.
    ''' Unlike the bank search, the Codbch_bhs exclusion is always added, so passing 0 excludes bank
    ''' code 0.
    ''' </summary>
    Public Function ConsultarBHSindicatosExistentesPorPeriodo(ByVal dataInicio As String, ByVal dataFim As String, ByVal codBancoHorasDif As Integer, ByVal sindicato As Integer) As Repositorio.BancoHoraSindicato

        Dim obj As New Repositorio.BancoHoraSindicato
        Dim sql As New StringBuilder

        Try
            sql.Append(String.Format(" SELECT * 
                            FROM BancoHoraSindicato
                            WHERE (({0} >= DataInicio_bhs AND {1}   <= DataTermino_bhs) ", FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataInicio), True)))

            If dataFim <> "" Then
                sql.AppendLine(String.Format(" Or ({0} >= DataInicio_bhs AND {1}  <= DataTermino_bhs) ", FormatarDataBD(CDate(dataFim), True), FormatarDataBD(CDate(dataFim), True)))
                sql.AppendLine(String.Format(" Or ({0} <= DataInicio_bhs AND {1}  >= DataInicio_bhs) ", FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataFim), True)))
            End If

            sql.AppendLine(String.Format(") 
                           AND Codbch_bhs <> {0} 
                           AND CodSind_bhs = {1} ", codBancoHorasDif, sindicato))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same overlap test but limits it to the links of one bank. The bank filter sits
    ''' outside the parenthesised OR group, so it holds for every clause.
    ''' </summary>
    Public Function ConsultarBancoHoraSindicatoExistentePorPeriodo(ByVal dataInicio As String, ByVal dataFim As String, ByVal codBancoHoras As Integer) As Repositorio.BancoHoraSindicato

        Dim obj As New Repositorio.BancoHoraSindicato
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format(" SELECT * 
                            FROM BancoHoraSindicato 
                           WHERE CodBch_bhs = {0} 
                             AND (({1} >= DataInicio_bhs AND {2}   <= DataTermino_bhs) ", codBancoHoras, FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataInicio), True)))
            If dataFim <> "" Then
                sql.AppendLine(String.Format(" Or ({0} >= DataInicio_bhs AND {1}  <= DataTermino_bhs) ", FormatarDataBD(CDate(dataFim), True), FormatarDataBD(CDate(dataFim), True)))
                sql.AppendLine(String.Format(" Or ({0} <= DataInicio_bhs AND {1}  >= DataInicio_bhs) ", FormatarDataBD(CDate(dataInicio), True), FormatarDataBD(CDate(dataFim), True)))
            End If

            sql.AppendLine(") ")

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the links of a bank that do not lie within the period. When dataFim is empty, it is
    ''' first replaced by the value ConsultarProximaDataInicioBancoHoras returns for dataInicio.
    ''' </summary>
    Public Function ConsultarBancoHorasSindicatoForaPeriodoBH(ByVal dataInicio As String, ByVal dataFim As String, ByVal codBancoHoras As Integer) As Repositorio.BancoHoraSindicato

        Dim obj As New Repositorio.BancoHoraSindicato
        Dim sql As New StringBuilder
        Try
            If String.IsNullOrEmpty(dataFim) Then
                dataFim = ConsultarProximaDataInicioBancoHoras(CDate(dataInicio))
            End If
            ' The CASE marks a link 'N' (inside) and everything else 'S', and only 'S' rows are
            ' kept. With an end date, a link is inside if it starts on or after dataInicio and
            ' either is open and starts by dataFim, or ends by dataFim. Without one, any link
            ' starting on or after dataInicio is inside. So a link that starts before dataInicio
            ' is always outside.
            sql.Append(String.Format("SELECT * FROM (SELECT * ,
                               CASE WHEN DataInicio_bhs >= {0}  AND DataTermino_bhs IS NULL 
                                   {1} THEN
                                   'N'
                                   {2}
                                   {3}
                                   ELSE 'S' END AS ForaPeriodo
                            FROM BancoHoraSindicato) AS TABELA  
                           WHERE CodBch_bhs = {4} 
                             AND ForaPeriodo = 'S' ", _
                             FormatarDataBD(CDate(dataInicio), True),
                             If(dataFim <> "", " AND DataInicio_bhs <= " & FormatarDataBD(CDate(dataFim), True), ""),
                             If(dataFim = "", " WHEN  DataInicio_bhs >= " & FormatarDataBD(CDate(dataInicio), True) & " AND DataTermino_bhs IS NOT NULL THEN 'N' ", ""),
                             If(dataFim <> "", " WHEN  DataInicio_bhs >= " & FormatarDataBD(CDate(dataInicio), True) & " AND DataTermino_bhs <= " & FormatarDataBD(CDate(dataFim), True) & " THEN 'N' ", ""),
                             codBancoHoras))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A bank counts as current when its end of validity is null.
    ''' </summary>
    Public Function ConsultarBancoHorasVigente() As Repositorio.BancoHoras

        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder
        Try
            sql.Append(" SELECT * 
                           FROM BancoHoras 
                          WHERE TerminoVigencia_bch IS NULL ")

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The join yields one row per bank-union link of the company, so a bank linked through several
    ''' unions appears once for each link.
    ''' </summary>
    Public Function ConsultarBancoHorasPorEmpresa(ByVal empresa As Integer) As Repositorio.BancoHoras
        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("SELECT * 
                          FROM BancoHoras AS bh
                          INNER JOIN BancoHoraSindicato As bhs
                          ON CodBch_bhs = Codigo_bch
                          WHERE CodEmp_bhs =  {0}", empresa))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' As with the company search, a bank appears once for each of its links to the union.
    ''' </summary>
    Public Function ConsultarBancoHorasPorSindicato(ByVal sindicato As Integer) As Repositorio.BancoHoras
        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("SELECT * 
                           FROM BancoHoras AS bh
                          INNER JOIN BancoHoraSindicato
                             ON BancoHoraSindicato.CodBch_bhs = bh.Codigo_bch
                          WHERE CodSind_bhs = {0}", sindicato))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns banks that use the code in any of their four posting roles: balance report, debit
    ''' report, payment or deduction. The same value fills all four placeholders.
    ''' </summary>
    Public Function ConsultarBancoHorasPorProvDesc(ByVal codProvDesc As Integer) As Repositorio.BancoHoras
        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("SELECT * 
                           FROM BancoHoras AS bh
                          WHERE (ProvDescSaldoInfo_bch = {0}) OR  (ProvDescDebitoInfo_bch = {1})  
                             OR (ProvDescPagto_bch = {2}) OR  (ProvDescDesconto_bch = {3})", codProvDesc, codProvDesc, codProvDesc, codProvDesc))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the open links of one bank, with the bank's columns joined onto each row.
    ''' </summary>
    Public Function ConsultarBancoHorasVigenteSindicato(ByVal codBh As Integer) As Repositorio.BancoHoraSindicato

        Dim obj As New Repositorio.BancoHoraSindicato
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("SELECT * 
                           FROM BancoHoraSindicato
                           INNER JOIN BancoHoras AS bh
                            ON bh.Codigo_bch = BancoHoraSindicato.CodBch_bhs
                          WHERE  CodBch_bhs = {0}
                            AND DataTermino_bhs IS NULL ", codBh))

            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Each of the four ProvDesc subqueries adds the description for one posting code of the bank.
    ''' A code with no matching ProvDesc row gives a null description rather than removing the bank.
    ''' </summary>
    Public Function ConsultarBancoHora(ByVal vigente As Boolean, ByVal encerrado As Boolean, ByVal dataInicio As String, ByVal dataFinal As String) As Repositorio.BancoHoras

        Dim obj As New Repositorio.BancoHoras
        Dim sql As New StringBuilder
        Try
            sql.Append(" SELECT *,
                                (
                                    SELECT ProvDesc.Descricao_PD
                                    FROM   ProvDesc
                                    WHERE  ProvDesc.CodProvDesc_PD = ProvDescSaldoInfo_bch
                                )  AS DescricaoProvSaldoInfo,                                
                                (
                                    SELECT ProvDesc.Descricao_PD
                                    FROM   ProvDesc
                                    WHERE  ProvDesc.CodProvDesc_PD = ProvDescDebitoInfo_bch
                                )  AS DescricaoProvDebitoInfo,
                                (
                                    SELECT ProvDesc.Descricao_PD
                                    FROM   ProvDesc
                                    WHERE  ProvDesc.CodProvDesc_PD = ProvDescPagto_bch
                                )  AS DescricaoProvPagto,
                                (
                                    SELECT ProvDesc.Descricao_PD
                                    FROM   ProvDesc
                                    WHERE  ProvDesc.CodProvDesc_PD = ProvDescDesconto_bch
                                )  AS DescricaoProvDesconto
                         FROM   BancoHoras
                        WHERE   1 = 1 ")
            ' Dates are written as MM/dd/yyyy text inside quotes. The "current" filter keeps banks
            ' that start on or after dataInicio or that have no end.
            If (vigente AndAlso dataInicio <> "" AndAlso Not String.IsNullOrEmpty(dataInicio)) Then
                sql.Append(String.Format(" AND (InicioVigencia_bch >= '{0}' OR TerminoVigencia_bch IS NULL)", Date.Parse(dataInicio).ToString("MM/dd/yyyy")))
            End If

            ' When both filters apply, this one is joined with OR. Because AND binds tighter than
            ' OR, the WHERE clause then reads as (1 = 1 AND current) OR ended, so a bank that
            ' meets either condition is returned. With only encerrado set, it is added with AND.
            If (encerrado AndAlso dataFinal <> "" AndAlso Not String.IsNullOrEmpty(dataFinal)) Then
                sql.Append(String.Format(" {0} (TerminoVigencia_bch <= '{1}') ", IIf(vigente AndAlso Not String.IsNullOrEmpty(dataInicio), "OR", "AND"), Date.Parse(dataFinal).ToString("MM/dd/yyyy")))
            End If
            obj.loadDefaultView(sql.ToString)
            Return obj
        Catch ex As Exception
            Throw ex
        End Try

    End Function


End Class
