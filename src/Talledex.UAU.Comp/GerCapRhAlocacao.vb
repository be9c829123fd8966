' Reads, validates, saves and deletes two kinds of rows. The first is a monthly allocation of an
' employee's days to a company and obra (CapRhAlocacao). The second is a per-company allocation
' configuration bounded by start and end months (CapRhAlocacaoConfig). Queries are built either
' through the repository's Where and Joins objects and then run with Load("AND"), or as raw SQL
' text that is returned to callers to embed in larger statements or is run here with
' LoadSqlRecordset. GravarDadosCapRHAlocacao looks up an existing row for the same keys, runs
' ValidaDadosParaSalvar, then updates it (writing a change comment) or inserts it, while
' GravarDadosCapRHAlocacaoConfig runs ValidaCapRhAlocaConfig and a GEEMP permission check before
' inserting or altering. Import results are kept in a per-instance list that AlimentaListaMensagem
' fills, the count and item methods read, TratarResultadoValidacaoComMensagem turns into formatted
' text, and LimpaListaMensagem discards.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members of this class to COM clients. IDisposable lets callers wrap
''' an instance in Using, although the Dispose implementation at the end releases nothing.
''' </summary>
<ComClass()>
Public Class GerCapRhAlocacao
    Implements IDisposable

    ''' <summary>
    ''' Members without an explicit value take 0, 1 and 2 in declaration order. AlertaTecnico is
    ''' pinned at 99, so any code that stores or compares the numeric value relies on that gap.
    ''' </summary>
    Public Enum RetornoAlocacao
        SemAlocacao
        ComAlocacao
        AlocacaoComErro
        AlertaTecnico = 99
    End Enum
    ''' <summary>
    ''' Per-instance import result list. It starts as Nothing, is created lazily by
    ''' AlimentaListaMensagem and is set back to Nothing by LimpaListaMensagem. The accessor methods
    ''' below therefore test for Nothing before touching it, and an instance carries this state
    ''' between calls of one import run.
    ''' </summary>
    Private _ListaDtoImportaAlocacao As List(Of DTOImportaAlocacao)
    Private Property ListaDtoImportaAlocacao() As List(Of DTOImportaAlocacao)
        Get
            Return _ListaDtoImportaAlocacao
        End Get
        Set(ByVal Value As List(Of DTOImportaAlocacao))
            _ListaDtoImportaAlocacao = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds an unsaved allocation info object from loose values. A numeroAlocacao of 0 makes
    ''' GravarDadosCapRHAlocacao treat the row as new unless it finds a stored row with the same
    ''' company, obra, employee and month.
    ''' </summary>
    Public Function PreencheInfoAlocacao(codigoFuncionario As Integer, _
                                         mesReferencia As DateTime, _
                                         empresa As Short, _
                                         obra As [String], _
                                         quantidadeAlocada As Double, _
                                         usuario As [String], _
                                         numeroAlocacao As Integer) As CapRhAlocacaoInfo
        Dim info As New CapRhAlocacaoInfo
        Try
            info.Empresa_CapRhAloc = empresa
            info.Obra_CapRhAloc = obra
            ' The payroll month is stored as the first day of the month. For example, a
            ' mesReferencia on day 17 becomes day 1 of the same month. The equality filter in
            ' ConsultarAlocacaoPorInfo and the month-based SQL elsewhere depend on that normalised
            ' value.
            info.DataFolha_CapRhAloc = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia)
            info.Qtde_CapRhAloc = quantidadeAlocada
            info.NumCapRh_CapRhAloc = codigoFuncionario
            info.Num_CapRhAloc = numeroAlocacao
            ' The registration timestamp is taken at build time, so each call stamps the current
            ' moment even when the record later becomes an update of an existing row.
            info.DataCad_CapRhAloc = DateTime.Now
            info.UsrCad_CapRhAloc = usuario

            Return info
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads allocation rows together with the employee's person code and name. Each filter is
    ''' applied only when the matching info field is set and positive, so an info object with only a
    ''' company filled returns every allocation of that company. With obraDiferente True the call is
    ''' used to find the same employee's allocations in other obras.
    ''' </summary>
    Public Function ConsultarAlocacaoPorInfo(infoCapRhAlocacao As CapRhAlocacaoInfo, Optional obraDiferente As Boolean = False) As CapRhAlocacao
        Try
            '-- Propriedades nativas
            Dim capRhAloc As New CapRhAlocacao
            With capRhAloc
                '-- Define as colunas e os alias a serem utilizados
                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Anexo_CapRhAloc")
                .Query.AddResultColumn("DataCad_CapRhAloc")
                .Query.AddResultColumn("DataFolha_CapRhAloc")
                .Query.AddResultColumn("Empresa_CapRhAloc")
                .Query.AddResultColumn("NumCapRh_CapRhAloc")
                .Query.AddResultColumn("Obra_CapRhAloc")
                .Query.AddResultColumn("Qtde_CapRhAloc")
                .Query.AddResultColumn("UsrCad_CapRhAloc")
                .Query.AddResultColumn("Num_CapRhAloc")

                '-- Cria os joins necessários para abranger as informações das tabelas ligadas
                .Joins.Add("CapacitacaoRH", DAL.JoinParameter.enumJoinType.INNER)
                ' CapRhAlocacao links to CapacitacaoRH through the employee record number. Because
                ' these are INNER joins, an allocation whose employee record or person row is
                ' missing is not returned.
                .Joins("CapacitacaoRH").NumCapRh_CapRhAloc.JoinColumn = "Num_CapRH"

                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.INNER)
                ' Pessoas is reached through CapacitacaoRH's person code rather than from the
                ' allocation itself, because the allocation only stores the employee record
                ' number.
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRh"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Igual).JoinColumn = "Cod_pes"

                ' The allocation number filter is dropped when obraDiferente is set. Otherwise the
                ' number would pin the query to the caller's own row, and the different-obra
                ' condition below could never match anything.
                If infoCapRhAlocacao.Num_CapRhAloc > 0 AndAlso Not obraDiferente Then
                    .Where.Num_CapRhAloc.Operator = WhereParameter.Operand.Igual
                    .Where.Num_CapRhAloc.Value = infoCapRhAlocacao.Num_CapRhAloc
                End If

                ' A company code of 0 or below means no company filter, so the query is not
                ' limited to one company.
                If infoCapRhAlocacao.Empresa_CapRhAloc > 0 Then
                    .Where.Empresa_CapRhAloc.Operator = WhereParameter.Operand.Igual
                    .Where.Empresa_CapRhAloc.Value = infoCapRhAlocacao.Empresa_CapRhAloc
                End If

                If Not infoCapRhAlocacao.IsColumnNull(infoCapRhAlocacao.ColumnNames.Obra_CapRhAloc) Then
                    .Where.Obra_CapRhAloc.Operator = WhereParameter.Operand.Igual
                    ' With obraDiferente the obra comparison flips to not-equal. For example, an
                    ' info object for obra A100 then returns the employee's rows in every other
                    ' obra, which ValidaQuantidadeAlocadaParaOMesDeReferencia adds up.
                    If obraDiferente = True Then
                        .Where.Obra_CapRhAloc.Operator = WhereParameter.Operand.Diferente
                    End If
                    .Where.Obra_CapRhAloc.Value = infoCapRhAlocacao.Obra_CapRhAloc
                End If

                If Not infoCapRhAlocacao.IsColumnNull(infoCapRhAlocacao.ColumnNames.NumCapRh_CapRhAloc) AndAlso infoCapRhAlocacao.NumCapRh_CapRhAloc > 0 Then
                    .Where.NumCapRh_CapRhAloc.Operator = WhereParameter.Operand.Igual
                    .Where.NumCapRh_CapRhAloc.Value = infoCapRhAlocacao.NumCapRh_CapRhAloc
                End If

                ' The payroll date is compared with equality, so the caller must pass the first
                ' day of the month, as PreencheInfoAlocacao produces. A value equal to
                ' Date.MinValue is treated as no date filter.
                If Not infoCapRhAlocacao.IsColumnNull(infoCapRhAlocacao.ColumnNames.DataFolha_CapRhAloc) AndAlso infoCapRhAlocacao.DataFolha_CapRhAloc > Date.MinValue Then
                    .Where.DataFolha_CapRhAloc.Operator = WhereParameter.Operand.Igual
                    .Where.DataFolha_CapRhAloc.Value = infoCapRhAlocacao.DataFolha_CapRhAloc
                End If

                ' All filters set above are combined with AND. The result rows stay loaded in the
                ' returned repository object, which callers read through RowCount and MoveNext.
                .Query.Load("AND")
            End With
            Return capRhAloc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads configuration rows with the company description. The number, company and start date
    ''' are each used only when set and positive, and ValidaCapRhAlocaConfig uses this call to fetch
    ''' the stored version of a configuration being edited.
    ''' </summary>
    Public Function ConsultarCapRhAlocacaoConfigPorInfo(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo) As CapRhAlocacaoConfig
        Try
            '-- Propriedades nativas
            Dim CapRhAlocacao As New CapRhAlocacaoConfig
            With CapRhAlocacao
                '-- Define as colunas e os alias a serem utilizados
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Anexo_CapRhAlocC")
                .Query.AddResultColumn("Num_CapRhAlocC")
                .Query.AddResultColumn("Empresa_CapRhAlocC")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_CapRhAlocC")
                .Query.AddResultColumn("DataInicio_CapRhAlocC")
                .Query.AddResultColumn("DataTermino_CapRhAlocC")
                .Query.AddResultColumn("DataCad_CapRhAlocC")
                .Query.AddResultColumn("UsrCad_CapRhAlocC")

                '-- Cria os joins necessários para abranger as informações das tabelas ligadas
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.INNER)
                ' The INNER join to Empresas means a configuration whose company code has no
                ' company row is not returned.
                .Joins("Empresas").Empresa_CapRhAlocC.JoinColumn = "Codigo_emp"

                ' A number of 0 marks a configuration that has not been saved yet, so no number
                ' filter is applied and the remaining filters decide the result.
                If infoCapRhAlocacaoConfig.Num_CapRhAlocC > 0 Then
                    .Where.Num_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                    .Where.Num_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Num_CapRhAlocC
                End If

                If infoCapRhAlocacaoConfig.Empresa_CapRhAlocC > 0 Then
                    .Where.Empresa_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                    .Where.Empresa_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Empresa_CapRhAlocC
                End If

                If Not infoCapRhAlocacaoConfig.IsColumnNull(infoCapRhAlocacaoConfig.ColumnNames.DataInicio_CapRhAlocC) AndAlso infoCapRhAlocacaoConfig.DataInicio_CapRhAlocC > Date.MinValue Then
                    .Where.DataInicio_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                    .Where.DataInicio_CapRhAlocC.Value = infoCapRhAlocacaoConfig.DataInicio_CapRhAlocC
                End If

                .Query.Load("AND")
            End With
            Return CapRhAlocacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds other configurations of the same company that have no end date. ValidaCapRhAlocaConfig
    ''' rejects a save while any such row exists besides the one being saved.
    ''' </summary>
    Public Function ConsultarCapRhAlocacaoConfigSemTermino(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo) As CapRhAlocacaoConfig
        Try


            '-- Propriedades nativas
            Dim CapRhAlocacao As New CapRhAlocacaoConfig
            With CapRhAlocacao
                '-- Define as colunas e os alias a serem utilizados
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Anexo_CapRhAlocC")
                .Query.AddResultColumn("Num_CapRhAlocC")
                .Query.AddResultColumn("Empresa_CapRhAlocC")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_CapRhAlocC")
                .Query.AddResultColumn("DataInicio_CapRhAlocC")
                .Query.AddResultColumn("DataTermino_CapRhAlocC")
                .Query.AddResultColumn("DataCad_CapRhAlocC")
                .Query.AddResultColumn("UsrCad_CapRhAlocC")

                '-- Cria os joins necessários para abranger as informações das tabelas ligadas
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").Empresa_CapRhAlocC.JoinColumn = "Codigo_emp"


                .Where.Empresa_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Empresa_CapRhAlocC
                ' The Nulo operator tests for a null end date, so no value is assigned to this
                ' parameter.
                .Where.DataTermino_CapRhAlocC.Operator = WhereParameter.Operand.Nulo
                ' Excluding the record's own number keeps an open-ended configuration from
                ' blocking its own edit. For a new record the number is 0, and the condition only
                ' leaves out a row numbered 0.
                .Where.Num_CapRhAlocC.Operator = WhereParameter.Operand.Diferente
                .Where.Num_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Num_CapRhAlocC
                .Query.Load("AND")
            End With
            Return CapRhAlocacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds other configurations of the same company that start on exactly the same date.
    ''' ValidaCapRhAlocaConfig reports these as a duplicate start month.
    ''' </summary>
    Public Function ConsultarCapRhAlocacaoConfigNoMes(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo) As CapRhAlocacaoConfig

        Try
            '-- Propriedades nativas
            Dim CapRhAlocacao As New CapRhAlocacaoConfig

            With CapRhAlocacao
                '-- Define as colunas e os alias a serem utilizados
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Anexo_CapRhAlocC")
                .Query.AddResultColumn("Num_CapRhAlocC")
                .Query.AddResultColumn("Empresa_CapRhAlocC")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_CapRhAlocC")
                .Query.AddResultColumn("DataInicio_CapRhAlocC")
                .Query.AddResultColumn("DataTermino_CapRhAlocC")
                .Query.AddResultColumn("DataCad_CapRhAlocC")
                .Query.AddResultColumn("UsrCad_CapRhAlocC")

                '-- Cria os joins necessários para abranger as informações das tabelas ligadas
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").Empresa_CapRhAlocC.JoinColumn = "Codigo_emp"


                .Where.Empresa_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Empresa_CapRhAlocC
                .Where.DataInicio_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                .Where.DataInicio_CapRhAlocC.Value = infoCapRhAlocacaoConfig.DataInicio_CapRhAlocC
                .Where.Num_CapRhAlocC.Operator = WhereParameter.Operand.Diferente
                .Where.Num_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Num_CapRhAlocC
                .Query.Load("AND")
            End With
            Return CapRhAlocacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, without running it, a SELECT that lists allocations in a period with the employee's
    ''' name and obra, the employee's total allocated days in each month, and the days not worked in
    ''' that month. empObra and numCapRH are optional narrowing lists; an empty value skips the
    ''' matching filter.
    ''' </summary>
    Public Function ConsultaAlocacaoMaoObraPorEmpresaFuncEPeriodo(empObra As String, numCapRH As String, periodoInicio As DateTime, periodoFim As DateTime) As String

        Try
            Dim sql As New StringBuilder
            Dim calculoFolha As New GerCalculoFolha

            With sql
                .AppendLine("SELECT")
                .AppendLine("[Pessoas].[Cod_pes],    [Pessoas].[Nome_pes],")
                .AppendLine("[CapRhAlocacao].[Anexo_CapRhAloc],  [CapRhAlocacao].[DataCad_CapRhAloc],")
                .AppendLine("[CapRhAlocacao].[Empresa_CapRhAloc],[CapRhAlocacao].[NumCapRh_CapRhAloc],")
                .AppendLine("[CapRhAlocacao].[Obra_CapRhAloc],   [CapRhAlocacao].[Qtde_CapRhAloc],")
                .AppendLine("[CapRhAlocacao].[UsrCad_CapRhAloc], [CapRhAlocacao].[Num_CapRhAloc],")
                .AppendLine("[CapRhAlocacao].[DataFolha_CapRhAloc], ISNULL(DiasNaoTrab,0) AS DiasNaoTrab_CapRhAloc,")
                .AppendLine("TabTotalAloc.TotalDiasAlocados AS TotalDiasAlocados, [CapacitacaoRH].[Obra_CapRH]")
                .AppendLine("FROM   [CapRhAlocacao]")
                .AppendLine("INNER JOIN [CapacitacaoRH]      ON  [CapRhAlocacao].[NumCapRh_CapRhAloc] = [CapacitacaoRH].[Num_CapRH]")
                .AppendLine("INNER JOIN [Pessoas]            ON  [CapacitacaoRH].[CodPes_CapRH] = [Pessoas].[Cod_pes]")
                If Not String.IsNullOrEmpty(empObra) Then
                    ' empObra is passed to fn_ListEmpObr as a comma-separated list, with single
                    ' quotes doubled so the text stays inside the SQL literal. The INNER join
                    ' keeps only allocations whose company and obra pair appears in that list.
                    .AppendLine("INNER JOIN (SELECT * FROM fn_ListEmpObr('" & empObra.Replace("'", "''") & "',',')) AS [EmpObras]")
                    .AppendLine("ON  [CapRhAlocacao].[Empresa_CapRhAloc] = [EmpObras].[Empresa]   AND [CapRhAlocacao].[Obra_CapRhAloc] = [EmpObras].[Obra]")
                    .AppendLine("")
                End If
                ' TabTotalAloc sums Qtde_CapRhAloc per employee and month over the whole table,
                ' with no company or obra filter. TotalDiasAlocados is therefore the employee's
                ' total for the month even when the outer rows are limited to some obras.
                .AppendLine("LEFT JOIN  ( ")
                .AppendLine("   SELECT NumCapRh_CapRhAloc, DataFolha_CapRhAloc, SUM(Qtde_CapRhAloc) AS TotalDiasAlocados")
                .AppendLine("   FROM CapRhAlocacao")
                .AppendLine("   GROUP BY NumCapRh_CapRhAloc, DataFolha_CapRhAloc")
                .AppendLine("   ) TabTotalAloc")
                .AppendLine("   ON [CapRhAlocacao].NumCapRh_CapRhAloc = TabTotalAloc.NumCapRh_CapRhAloc AND [CapRhAlocacao].DataFolha_CapRhAloc = TabTotalAloc.DataFolha_CapRhAloc")
                ' The days-not-worked subquery comes from GerCalculoFolha for the same period and
                ' employees. It is joined on employee and month, and ISNULL in the column list
                ' turns months without a match into 0.
                .AppendLine("LEFT JOIN (")
                .AppendLine(calculoFolha.RetornaSQLDiasNaoTrabPorPeriodoMesaMes(periodoInicio, periodoFim, numCapRH))
                .AppendLine(") TabDiasNaoTrab ON TabDiasNaoTrab.Num_CapRH = [CapacitacaoRH].Num_CapRH AND TabDiasNaoTrab.MesReferencia =  [CapRhAlocacao].DataFolha_CapRhAloc")
                ' Both ends are widened to whole days. The start date is read from its first
                ' second and the end date up to 23:59:59, so time parts of the arguments do not
                ' cut off allocations on those days.
                .AppendFormat("WHERE ([CapRhAlocacao].[DataFolha_CapRhAloc] BETWEEN '{0} 00:00:00' AND '{1} 23:59:59')", periodoInicio.ToString("yyyy-MM-dd"), periodoFim.ToString("yyyy-MM-dd"))
                ' numCapRH is inserted verbatim into the IN list, so it must already be a
                ' comma-separated list of numbers, such as 12,15,40.
                If Not String.IsNullOrEmpty(numCapRH) Then
                    .AppendLine("AND [CapRhAlocacao].[NumCapRh_CapRhAloc] IN(" & numCapRH & ")")
                End If

            End With


            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Finds other configurations of the same company whose end date is on or after the new start
    ''' date, meaning their period reaches into the new one. ValidaCapRhAlocaConfig reports this
    ''' only when no exact start-date duplicate was found.
    ''' </summary>
    Public Function ConsultarCapRhAlocacaoConfigNoMesComFechamento(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo) As CapRhAlocacaoConfig

        Try
            '-- Propriedades nativas
            Dim CapRhAlocacao As New CapRhAlocacaoConfig

            With CapRhAlocacao
                '-- Define as colunas e os alias a serem utilizados
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Anexo_CapRhAlocC")
                .Query.AddResultColumn("Num_CapRhAlocC")
                .Query.AddResultColumn("Empresa_CapRhAlocC")
                .Query.AddResultColumn("AlocacaoDiasTrabDesc_CapRhAlocC")
                .Query.AddResultColumn("DataInicio_CapRhAlocC")
                .Query.AddResultColumn("DataTermino_CapRhAlocC")
                .Query.AddResultColumn("DataCad_CapRhAlocC")
                .Query.AddResultColumn("UsrCad_CapRhAlocC")

                '-- Cria os joins necessários para abranger as informações das tabelas ligadas
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").Empresa_CapRhAlocC.JoinColumn = "Codigo_emp"


                .Where.Empresa_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Empresa_CapRhAlocC
                ' For example, a stored configuration ending on the first day of month M blocks a
                ' new configuration starting in month M. One ending in month M-1 does not block
                ' it, so a new start has to come after the previous end month.
                .Where.DataTermino_CapRhAlocC.Operator = WhereParameter.Operand.MaiorOuIgual
                .Where.DataTermino_CapRhAlocC.Value = infoCapRhAlocacaoConfig.DataInicio_CapRhAlocC
                .Where.Num_CapRhAlocC.Operator = WhereParameter.Operand.Diferente
                .Where.Num_CapRhAlocC.Value = infoCapRhAlocacaoConfig.Num_CapRhAlocC
                .Query.Load("AND")
            End With
            Return CapRhAlocacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a per-employee sum of allocated days for the given companies, and optionally obras,
    ''' within a date range. With blnExecuta False it returns the SQL text, and
    ''' ValidaDiasNaoTrabMaisAlocacaoMaiorQueQtdeDiasMes embeds that text in a UNION ALL.
    ''' </summary>
    Public Function RetornarQtdeAlocacaoPorEmpresa(dtDataInicio As DateTime, dtDataTermino As DateTime,
                                                   strEmpresa As String, strObras As String,
                                                   Optional blnExecuta As Boolean = False) As String

        Dim RepCapRhAlocacao As New CapRhAlocacao
        Dim objTabTemp As New UAUADODB.Recordset
        Dim strSql As New Text.StringBuilder

        Try
            ' The constant DiasNaoTrab column of 0 gives this branch the same shape as the
            ' days-not-worked query it is unioned with. The outer SUM then adds the days not
            ' worked and the days allocated per employee. strEmpresa is inserted verbatim as an IN
            ' list.
            strSql.Append("     SELECT 0 DiasNaoTrab" & vbNewLine &
                          "           ,NumCapRh_CapRhAloc Num_CapRH" & vbNewLine &
                          "           ,SUM(Qtde_CapRhAloc) DiasAloc" & vbNewLine &
                          "       FROM CapRhAlocacao" & vbNewLine &
                          "      WHERE DataFolha_CapRhAloc BETWEEN " & MetodosGerais.FormatarDataBD(dtDataInicio) & vbNewLine &
                          "                                     AND " & MetodosGerais.FormatarDataBD(dtDataTermino) & vbNewLine &
                          "        AND Empresa_CapRhAloc IN (" & strEmpresa & ")")

            If strObras <> "" Then
                strSql.Append("    AND Obra_CapRhAloc IN (" & strObras & ")")
            End If
            strSql.Append("   GROUP BY NumCapRh_CapRhAloc")

            ' When executed, only the DiasAloc of the first returned row is read, and it is
            ' converted to the String return type. With several employees in the result, the other
            ' rows are ignored.
            If blnExecuta = True Then
                Return RepCapRhAlocacao.LoadSqlRecordset(strSql.ToString).Fields("DiasAloc").Value
            Else
                Return strSql.ToString
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The single-employee form of the sum above. strEmpresa and strNumCapRh are inserted as single
    ''' values compared with equality, so each must hold exactly one code.
    ''' </summary>
    Public Function RetornarQtdeAlocacaoPorEmpresaFuncionario(dtDataInicio As DateTime, dtDataTermino As DateTime,
                                                   strEmpresa As String, strNumCapRh As String,
                                                   Optional blnExecuta As Boolean = False) As String

        Dim RepCapRhAlocacao As New CapRhAlocacao
        Dim objTabTemp As New UAUADODB.Recordset
        Dim strSql As New Text.StringBuilder

        Try


            strSql.Append("SELECT NumCapRh_CapRhAloc Num_CapRH" & vbNewLine &
                          "           ,SUM(Qtde_CapRhAloc) DiasAloc" & vbNewLine &
                          "       FROM CapRhAlocacao" & vbNewLine &
                          "      WHERE DataFolha_CapRhAloc BETWEEN " & MetodosGerais.FormatarDataBD(dtDataInicio) & vbNewLine &
                          "                                     AND " & MetodosGerais.FormatarDataBD(dtDataTermino) & vbNewLine &
                          "        AND Empresa_CapRhAloc = " & strEmpresa & _
                          "        AND NumCapRh_CapRhAloc = " & strNumCapRh & _
                          "   GROUP BY NumCapRh_CapRhAloc")

            If blnExecuta = True Then
                objTabTemp = RepCapRhAlocacao.LoadSqlRecordset(strSql.ToString)
                ' When the employee has no allocations in the range the recordset is at EOF and 0
                ' is returned. Because the return type is String, callers receive "0" rather than
                ' a number.
                If Not objTabTemp.EOF Then
                    Return objTabTemp.Fields("DiasAloc").Value
                Else
                    Return 0
                End If
            Else
                Return strSql.ToString
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Reports whether the employee has any allocation in the month of periodoInicio or in any
    ''' later month.
    ''' </summary>
    Public Function ExisteAlocacao(numCapRH As String, periodoInicio As DateTime) As Boolean
        Try
            Dim strSql As New Text.StringBuilder
            Dim repAlocacao As New CapRhAlocacao

            ' The comparison is >=, so an allocation several months after periodoInicio also makes
            ' the result True. numCapRH is inserted verbatim and must be one numeric code.
            strSql.Append("SELECT 1 FROM CapRhAlocacao" & vbNewLine &
                          " WHERE NumCapRh_CapRhAloc  = " & numCapRH & vbNewLine &
                          "   AND DataFolha_CapRhAloc >= " & MetodosGerais.FormatarDataBD(periodoInicio))

            Return repAlocacao.LoadSqlRecordset(strSql.ToString).RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Query lotação tributária do funcionário por alocação;
    '''                          OU por mês de referência;
    '''                          OU do funcionário que está lançado no evento pendente.
    ''' </summary>
    Public Function QueryLotacaoTributariaDofuncionarioPoAlocacao(Optional MesCalculoFolha As [String] = "", Optional codigoFuncionario As String = "", Optional numLote As Integer = 0, Optional numSeq As Integer = 0) As String
        ' Returns, without running it, a query listing each employee's tax allocation units per
        ' payroll month. Rows come from two sources: allocations (tagged LA, carrying the summed
        ' allocated days) and the employee's main company and obra (tagged LP, with 0 days). The
        ' optional arguments narrow the result by month and employee list, or by a pending event
        ' batch or sequence.
        Try
            Dim strQuery As New System.Text.StringBuilder
            Dim gerRescisao As New GerCalculoRescisao
            Dim gerCap As New GerCapacitacao
            Dim DataMesReferencia As Date

            ' Any date in the month is normalised to day 1. If MesCalculoFolha is empty,
            ' DataMesReferencia keeps Date's default value, and the employee filters further down
            ' still read it.
            If MesCalculoFolha <> "" Then
                DataMesReferencia = CDate(MesCalculoFolha)
                DataMesReferencia = New Date(DataMesReferencia.Year, DataMesReferencia.Month, 1)
            End If
            strQuery.AppendLine("/*Lotacao por alocacao*/")
            ' The outer SELECT regroups both branches per employee, lotação code and month. Its
            ' description comes from Empresas when the code has no dash and from Obras when it
            ' does.
            strQuery.AppendLine("SELECT codLotacao, max(qtdDiasAv) qtdDiasAv, MAX(TipoLotacao) TipoLotacao, NumCapRh")
            strQuery.AppendLine("       ,max(empresa) empresa, max(obra)obra, CASE WHEN CHARINDEX('-',codLotacao,1) = 0 THEN MAX(Empresas.Desc_emp) ELSE MAX(obras.descr_obr) END Descricao_Lot, DataFolha FROM( ")
            ' When no LotacaoTributaria row matches the company and obra, the code is the company
            ' number alone; otherwise it is company, dash, obra. For example, company 12 with obra
            ' A100 gives 12-A100 when the obra has a tax unit, and 12 when it does not.
            strQuery.AppendLine("   SELECT CASE WHEN MAX(LotacaoTributaria.CodObr_LotTrib) Is NULL")
            strQuery.AppendLine("               THEN CONVERT(VARCHAR(10),MAX(CapRhAlocacao.Empresa_CapRhAloc))")
            strQuery.AppendLine("               ELSE CONVERT(VARCHAR(10),MAX(CapRhAlocacao.Empresa_CapRhAloc)) + '-' + MAX(CapRhAlocacao.Obra_CapRhAloc) END AS codLotacao")
            strQuery.AppendLine("         ,SUM(CapRhAlocacao.Qtde_CapRhAloc) AS qtdDiasAv")
            strQuery.AppendLine("         ,'LA' AS TipoLotacao")
            strQuery.AppendLine("         ,max(CapRhAlocacao.NumCapRh_CapRhAloc) NumCapRh")
            strQuery.AppendLine("         ,max(CapRhAlocacao.Empresa_CapRhAloc) empresa")
            strQuery.AppendLine("         ,max(CapRhAlocacao.Obra_CapRhAloc) obra")
            strQuery.AppendLine("         ,DataFolha_CapRhAloc AS DataFolha")
            strQuery.AppendLine("     FROM CapRhAlocacao")
            strQuery.AppendLine("LEFT JOIN LotacaoTributaria")
            strQuery.AppendLine("       ON LotacaoTributaria.EmpObr_LotTrib				= CapRhAlocacao.Empresa_CapRhAloc")
            strQuery.AppendLine("      AND LotacaoTributaria.CodObr_LotTrib				= CapRhAlocacao.Obra_CapRhAloc")

            ' A pending event filter is added when either a batch or a sequence number is given.
            ' The sequence wins when both are set, and months are matched by month and year
            ' because the event date is not assumed to be day 1.
            If numLote > 0 OrElse numSeq > 0 Then
                strQuery.AppendLine("INNER JOIN EventoPendente ON NumCapRh_CapRhAloc = NumCapRH_evtp")
                strQuery.AppendLine("                          AND MONTH(CapRhAlocacao.DataFolha_CapRhAloc)	= MONTH(DataFolha_evtp)")
                strQuery.AppendLine("                          AND YEAR(CapRhAlocacao.DataFolha_CapRhAloc)	= YEAR(DataFolha_evtp)")
                strQuery.AppendLine(String.Format("                         AND {0}", If(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)))
            End If

            ' codigoFuncionario is inserted verbatim into an IN list, so it can hold several
            ' comma-separated employee numbers. The month and year come from DataMesReferencia.
            If codigoFuncionario <> "" Then
                ''Lotação do funcionário por alocacao.
                strQuery.AppendLine(String.Format("    WHERE CapRhAlocacao.NumCapRh_CapRhAloc			in ({0})", codigoFuncionario))
                strQuery.AppendLine(String.Format("      AND MONTH(CapRhAlocacao.DataFolha_CapRhAloc)	= {0}", DataMesReferencia.Month))
                strQuery.AppendLine(String.Format("      AND  YEAR(CapRhAlocacao.DataFolha_CapRhAloc)	= {0}", DataMesReferencia.Year))
            End If
            ' Grouping by the tax unit's company and obra columns means all allocations with no
            ' matching unit fall into one group per employee and month, and their days are summed
            ' into the single company-only code.
            strQuery.AppendLine(" GROUP BY CapRhAlocacao.NumCapRh_CapRhAloc, LotacaoTributaria.EmpObr_LotTrib, LotacaoTributaria.CodObr_LotTrib, DataFolha_CapRhAloc")

            ' UNION, unlike UNION ALL, also removes rows that are identical across the two
            ' branches.
            strQuery.AppendLine("UNION")

            ' Principal lotação branch: every row gets 0 allocated days and the LP tag, and
            ' codLotacao follows the same company or company-dash-obra rule as the allocation
            ' branch.
            strQuery.AppendLine("/*Lotacao principal*/")
            strQuery.AppendLine("    SELECT CASE WHEN MAX(LotacaoTributaria.CodObr_LotTrib) IS NULL ")
            strQuery.AppendLine("                THEN CONVERT(VARCHAR(10),MAX(CapRhEmpresa.Empresa_CapEmp))")
            strQuery.AppendLine("                ELSE CONVERT(VARCHAR(10),MAX(CapRhEmpresa.Empresa_CapEmp)) + '-' + MAX(CapRhEmpresa.Obra_CapEmp) END AS codLotacao")
            strQuery.AppendLine("          ,0 AS qtdDiasAv")
            strQuery.AppendLine("          ,'LP' AS TipoLotacao")
            strQuery.AppendLine("          ,max(CapRhEmpresa.NumCapRh_CapEmp)NumCapRh")
            strQuery.AppendLine("          ,max(Empresa_CapEmp) empresa")
            strQuery.AppendLine("          ,max(Obra_CapEmp) obra")
            strQuery.AppendLine("          ,CapRhEmpresa.DataFolha_CapEmp AS DataFolha")
            strQuery.AppendLine("      FROM (")
            '-- Obtém todos os valores de Empresa_CapRH de CapacitacaoRH
            strQuery.AppendLine("		SELECT DISTINCT * FROM ( ")
            strQuery.AppendLine("           SELECT NumCapRh_CapEmp, DataFolha_CapEmp, Empresa_CapEmp, Obra_CapEmp ")
            ' Without a month, the whole CapRhEmpresa table is read. With a month, GerCapacitacao
            ' supplies a derived table for the listed employees in that month, and it is given the
            ' same CapRhEmpresa name so the rest of the query is unchanged.
            If String.IsNullOrEmpty(MesCalculoFolha) Then
                strQuery.AppendLine("          FROM CapRhEmpresa ")
            Else
                strQuery.AppendLine(String.Format("          FROM ( {0}) AS CapRhEmpresa ", gerCap.RetornarSQLCapRHEmpresaPorVariosNumCapMes(codigoFuncionario, DataMesReferencia)))
            End If
            '-- Obtém o valor que é utilizado apenas quando algum funcionário é rescindido, mas a empresa permanece funcionando
            strQuery.AppendLine("           UNION ALL ")
            ' Adds the employee's own company and obra for the month of the SEFIP date of a
            ' non-complementary rescission, moved to the first day of that month so it lines up
            ' with the DataFolha values of the other rows.
            strQuery.AppendLine("           SELECT Num_CapRH as NumCapRh_CapEmp, " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res") & " As DataFolha_CapEmp	")
            strQuery.AppendLine("               , Empresa_CapRH as Empresa_CapEmp, Obra_CapRH as Obra_CapEmp ")
            strQuery.AppendLine("           FROM CapacitacaoRH INNER JOIN Rescisao On NumCapRH_Res = Num_CapRH AND Complementar_Res = 0")
            '-- Estrutura que obtém valores de funcionários demitidos e que possuem uma relicisão complementar (Antercipação de 13º)
            strQuery.AppendLine("           UNION ALL ")
            ' The same shape is used for complementary rescissions after dismissal. The filter
            ' comes from GerCalculoRescisao and is appended after the join condition with AND.
            strQuery.AppendLine("           SELECT Num_CapRH as NumCapRh_CapEmp, " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res") & " As DataFolha_CapEmp	")
            strQuery.AppendLine("               , Empresa_CapRH as Empresa_CapEmp, Obra_CapRH as Obra_CapEmp ")
            strQuery.AppendLine(String.Format("           FROM CapacitacaoRH INNER JOIN Rescisao On NumCapRH_Res = Num_CapRH AND {0}", gerRescisao.RetornaFiltroRescisaoComplementarAposDesligamento))
            '-- Resgata a empresa da CapacitacaoRH para fazer o calculo proporcional de férias que foram pagas em outro mês que não o competente.
            strQuery.AppendLine("           UNION ALL ")

            ' The vacation rows from GerCapacitacao are the last branch of this UNION ALL, so they
            ' must return the same four columns, in the same order, as the SELECTs above.
            strQuery.AppendLine(gerCap.ConsultarFeriasNoMesTransferenciaComDataPgtoMesAnterior)

            strQuery.AppendLine("	    ) AS TabCapRH ")
            strQuery.AppendLine("      ) as CapRhEmpresa ")

            ' For the principal branch the pending event must match on employee, exact payroll
            ' date and company. This is stricter than the allocation branch, which matches only
            ' the employee, month and year.
            If numLote > 0 OrElse numSeq > 0 Then
                strQuery.AppendLine("INNER JOIN EventoPendente ON CapRhEmpresa.NumCapRh_CapEmp = NumCapRH_evtp")
                strQuery.AppendLine("                          AND CapRhEmpresa.DataFolha_CapEmp = DataFolha_evtp")
                strQuery.AppendLine("                          AND CapRhEmpresa.Empresa_CapEmp = CodEmp_evtp")
                strQuery.AppendLine(String.Format("                         AND {0}", If(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)))
            End If

            strQuery.AppendLine(" LEFT JOIN LotacaoTributaria")
            strQuery.AppendLine("        ON LotacaoTributaria.EmpObr_LotTrib				= CapRhEmpresa.Empresa_CapEmp")
            strQuery.AppendLine("       AND LotacaoTributaria.CodObr_LotTrib				= CapRhEmpresa.Obra_CapEmp")
            '-- Filtros obrigatórios para essa estrutura
            If codigoFuncionario <> "" Then
                strQuery.AppendLine(String.Format("    WHERE CapRhEmpresa.NumCapRh_CapEmp				in ({0})", codigoFuncionario))
                ' Here the month is matched by exact date, since every source row in this branch
                ' carries day 1 of its month.
                strQuery.AppendLine(String.Format("      AND CapRhEmpresa.DataFolha_CapEmp				= {0}", MetodosGerais.FormatarDataBD(DataMesReferencia)))
            End If
            strQuery.AppendLine("  GROUP BY CapRhEmpresa.NumCapRh_CapEmp, LotacaoTributaria.EmpObr_LotTrib, LotacaoTributaria.CodObr_LotTrib, CapRhEmpresa.DataFolha_CapEmp) AS Tab")

            ' Both joins are INNER, so a row whose company or obra does not exist in Empresas or
            ' Obras is dropped from the result.
            strQuery.AppendLine("INNER JOIN Empresas ON Empresas.Codigo_emp           = Tab.empresa")
            strQuery.AppendLine("INNER JOIN Obras ON obras.Empresa_obr   = tab.Empresa AND obras.cod_obr	   = tab.obra")
            ' When the same code appears as both LA and LP for an employee and month, the rows
            ' merge. MAX(TipoLotacao) then yields LP because LP sorts after LA, and MAX(qtdDiasAv)
            ' keeps the allocated days rather than the principal branch's 0. The ORDER BY lists LA
            ' rows before LP rows within each employee.
            strQuery.AppendLine("  GROUP BY NumCapRh, CodLotacao, DataFolha ORDER BY NumCapRh, TipoLotacao")

            Return strQuery.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the AlocacaoDiasTrabDesc setting of the configuration active for the company in the
    ''' given month, or 0 when none is active.
    ''' </summary>
    Public Function ConsultaCapRhAlocacaoConfigPorEmpresaEMes(empresa As Integer, mesReferencia As DateTime) As String
        Dim capAlocacaoConfig As New CapRhAlocacaoConfig
        Dim tabelaMovimento As New Text.StringBuilder
        Try

            tabelaMovimento.AppendLine(String.Format("SELECT AlocacaoDiasTrabDesc_CapRhAlocC FROM CapRhAlocacaoConfig WHERE Empresa_CapRhAlocC = {0} ", empresa))
            ' A configuration is active when it starts on or before mesReferencia and either has
            ' no end date or ends on or after mesReferencia. For example, one running from month 3
            ' to month 6 answers for month 4 but not for month 7.
            tabelaMovimento.AppendLine(String.Format("AND {0} >= DataInicio_CapRhAlocC ", MetodosGerais.FormatarDataBD(mesReferencia)))
            tabelaMovimento.AppendLine(String.Format("AND (DataTermino_CapRhAlocC IS NULL OR {0} <= DataTermino_CapRhAlocC) ", MetodosGerais.FormatarDataBD(mesReferencia)))
            Dim tableTempMovimento As UAUADODB.Recordset
            tableTempMovimento = capAlocacaoConfig.LoadSqlRecordset(tabelaMovimento.ToString)
            ' Only the first row is read. If overlapping configurations were active at once, the
            ' choice would depend on row order.
            If Not tableTempMovimento.EOF Then
                Return tableTempMovimento.Fields("AlocacaoDiasTrabDesc_CapRhAlocC").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads a company's configurations that start on or before dataInicio or end on or after
    ''' DataTermino. The two date tests are grouped in parentheses so that the OR between them does
    ''' not escape the company filter.
    ''' </summary>
    Public Function ConsultarCapRhAlocacaoConfigPorPeriodo(CodigoEmpresa As Integer, dataInicio As DateTime, DataTermino As DateTime) As CapRhAlocacaoConfig
        Dim obj As New CapRhAlocacaoConfig
        Try
            With obj
                .Where.Empresa_CapRhAlocC.Value = CodigoEmpresa
                ' The explicit AND and parenthesis calls place the company condition before a
                ' bracketed group, which yields the form company AND (start <= x OR end >= y).
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Where.DataInicio_CapRhAlocC.Operator = WhereParameter.Operand.MenorOuIgual
                ' The parameter value is set only when the argument differs from the sentinel
                ' literal. With the sentinel, the operator is still set but no value is given to
                ' it.
                If dataInicio <> "01/01/1900" Then
                    .Where.DataInicio_CapRhAlocC.Value = dataInicio
                End If
                Dim parametroTermino As New WhereParameter("DataTermino_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.DataTermino_CapRhAlocC, WhereParameter.Operand.MaiorOuIgual)
                ' The end-date parameter joins the start-date test with OR inside the parentheses.
                parametroTermino.Conjuction = WhereParameter.Conj.OR_
                If DataTermino <> "01/01/1900" Then
                    parametroTermino.Value = DataTermino
                End If
                .Query.AddWhereParemeter(parametroTermino)
                .Query.CloseParenthesis()
                .Query.Load("AND")
            End With
            Return obj
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Inserts one allocation through a repository that Using disposes even when Insert throws. No
    ''' validation is done here, so GravarDadosCapRHAlocacao is the path that validates first.
    ''' </summary>
    Private Sub IncluirCapRHAlocacao(infoCapRhAlocacao As CapRhAlocacaoInfo)
        Try
            Using repAlocacao As New CapRhAlocacao
                repAlocacao.Insert(infoCapRhAlocacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub IncluirCapRHAlocacaoConfig(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo)
        Try
            Using CapRhAlocacaoConfig As New CapRhAlocacaoConfig
                CapRhAlocacaoConfig.Insert(infoCapRhAlocacaoConfig)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a configuration only when the user has inclusion permission on the GEEMP program.
    ''' Otherwise it returns Sucesso False with the permission message, and nothing is written.
    ''' </summary>
    Public Function IncluirDadosCapRHAlocacaoConfig(CapRhAlocacaoConfig As CapRhAlocacaoConfigInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim permissoes As New GerPermissoes
            Dim valExec As New Seguranca.ValidadePermissao

            resultado.Sucesso = True
            '-- Valida o usuário em questão possui permissão para executar este processo
            valExec = permissoes.UsuarioPossuiPermissao(usuarioLogado, "GEEMP", EnumPermissaoUAU.Inclusao)
            If valExec.TemPermissao Then
                IncluirCapRHAlocacaoConfig(CapRhAlocacaoConfig)
            Else
                resultado.Sucesso = False
                resultado.AddMensagem(valExec.MensValidacao)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves one allocation as an insert or an update. It reuses the number of a stored row with
    ''' the same company, obra, employee and month, runs every validation and returns the failures
    ''' without writing anything when any validation fails.
    ''' </summary>
    Public Function GravarDadosCapRHAlocacao(infoCapRhAlocacao As CapRhAlocacaoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' The lookup runs before the Try block and with obraDiferente False. When the incoming
        ' number is 0 it searches by company, obra, employee and month only.
        Dim alocacaoExistente As CapRhAlocacao = ConsultarAlocacaoPorInfo(infoCapRhAlocacao, False)
        Try
            ' Taking over the stored number turns a duplicate insert into an update. For example,
            ' a new entry for a key already held by row 40 becomes number 40 and is routed to
            ' AlterarCapRHAlocacao.
            If alocacaoExistente.RowCount > 0 Then
                infoCapRhAlocacao.Num_CapRhAloc = alocacaoExistente.Num_CapRhAloc
            End If
            ' Validation runs after the number is known, so the quantity check can leave out this
            ' row's own stored amount.
            resultado = ValidaDadosParaSalvar(infoCapRhAlocacao, False)
            If resultado.Sucesso = False Then
                Return resultado
            End If

            '-- Atualiza as informações da capRhAlocacao
            If infoCapRhAlocacao.Num_CapRhAloc > 0 Then
                AlterarCapRHAlocacao(infoCapRhAlocacao)
            Else
                IncluirCapRHAlocacao(infoCapRhAlocacao)
            End If

            ' Sucesso is set again explicitly after the write. Any validation failure has already
            ' returned above.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates a configuration, then inserts it when its number is 0 or alters it when its number
    ''' is set. Each path checks its own GEEMP permission, inclusion or alteration, and a failed
    ''' check leaves the row untouched.
    ''' </summary>
    Public Function GravarDadosCapRHAlocacaoConfig(infoCapRhAlocacaoConfigNova As CapRhAlocacaoConfigInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim CapCapRhAlocacaoConfig As New CapRhAlocacaoConfig
            Dim permissoes As New GerPermissoes
            Dim valExec As New Seguranca.ValidadePermissao

            resultado = ValidaCapRhAlocaConfig(infoCapRhAlocacaoConfigNova, usuarioLogado)
            If resultado.Sucesso Then
                If infoCapRhAlocacaoConfigNova.Num_CapRhAlocC = 0 Then
                    resultado = IncluirDadosCapRHAlocacaoConfig(infoCapRhAlocacaoConfigNova, usuarioLogado)
                Else
                    valExec = permissoes.UsuarioPossuiPermissao(usuarioLogado, "GEEMP", EnumPermissaoUAU.Alteracao)
                    If valExec.TemPermissao Then
                        ' The update goes through a local CapRhAlocacaoConfig repository that is
                        ' not disposed here, unlike the Using blocks in the private insert, alter
                        ' and delete helpers.
                        CapCapRhAlocacaoConfig.Alter(infoCapRhAlocacaoConfigNova)
                    Else
                        resultado.Sucesso = False
                        resultado.AddMensagem(valExec.MensValidacao)
                    End If
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects every rule violation for a configuration save instead of stopping at the first one.
    ''' It covers end before start, changes in closed months, duplicate or overlapping periods,
    ''' another open-ended configuration and SEFIP desoneração in the start month.
    ''' </summary>
    Private Function ValidaCapRhAlocaConfig(infoCapRhAlocacaoConfigNova As CapRhAlocacaoConfigInfo, usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim verificaDesoneracao As String
        Dim infoCapRhAlocacaoConfigAnterior As New CapRhAlocacaoConfigInfo
        Dim empresas As New GerEmpresas

        resultado.Sucesso = True
        Try
            '---Validação de mês aberto
            infoCapRhAlocacaoConfigAnterior = ConsultarCapRhAlocacaoConfigPorInfo(infoCapRhAlocacaoConfigNova).GetInfoData
            ' The stored version above is loaded with every filter the new record carries: number,
            ' company and, when set, start date. mesAberto is the company's month as returned by
            ' RetornaMesAberto, and dates before it are treated as closed by the checks below.
            Dim mesAberto As DateTime = empresas.RetornaMesAberto(infoCapRhAlocacaoConfigNova.Empresa_CapRhAlocC)
            ' The end date counts as changed when the values differ or when exactly one side is
            ' Nothing. And binds tighter than Or, so each continuation line is a separate
            ' alternative.
            If infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataTermino_CapRhAlocC") <> infoCapRhAlocacaoConfigNova.GetValueColumn("DataTermino_CapRhAlocC") _
             Or IsNothing(infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataTermino_CapRhAlocC")) And Not IsNothing(infoCapRhAlocacaoConfigNova.GetValueColumn("DataTermino_CapRhAlocC")) _
             Or Not IsNothing(infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataTermino_CapRhAlocC")) And IsNothing(infoCapRhAlocacaoConfigNova.GetValueColumn("DataTermino_CapRhAlocC")) Then
                ' An end before the start is rejected only when an end date is given. A null end
                ' means an open-ended configuration.
                If Not infoCapRhAlocacaoConfigNova.IsColumnNull("DataTermino_CapRhAlocC") AndAlso infoCapRhAlocacaoConfigNova.GetValueColumn("DataTermino_CapRhAlocC") < infoCapRhAlocacaoConfigNova.GetValueColumn("DataInicio_CapRhAlocC") Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Informe a data de término maior ou igual a data de início!")
                End If

                ' Moving an end date that already lies in a closed month is refused, even if the
                ' new end date is in an open month.
                If Not infoCapRhAlocacaoConfigAnterior.IsColumnNull("DataTermino_CapRhAlocC") AndAlso infoCapRhAlocacaoConfigAnterior.DataTermino_CapRhAlocC < mesAberto Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não é possível alterar o mês de término pois está com o mês fechado.")
                End If

                If Not infoCapRhAlocacaoConfigNova.IsColumnNull("DataTermino_CapRhAlocC") AndAlso infoCapRhAlocacaoConfigNova.GetValueColumn("DataTermino_CapRhAlocC") < mesAberto Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Mês de término informado está fechado.")
                End If
            End If

            ' A change to the day-count setting or to the start date, including a start appearing
            ' or disappearing, triggers the check that the start is not in a closed month.
            If infoCapRhAlocacaoConfigAnterior.GetValueColumn("AlocacaoDiasTrabDesc_CapRhAlocC") <> infoCapRhAlocacaoConfigNova.GetValueColumn("AlocacaoDiasTrabDesc_CapRhAlocC") _
           Or infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataInicio_CapRhAlocC") <> infoCapRhAlocacaoConfigNova.GetValueColumn("DataInicio_CapRhAlocC") _
           Or IsNothing(infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataInicio_CapRhAlocC")) And Not IsNothing(infoCapRhAlocacaoConfigNova.GetValueColumn("DataInicio_CapRhAlocC")) _
           Or Not IsNothing(infoCapRhAlocacaoConfigAnterior.GetValueColumn("DataInicio_CapRhAlocC")) And IsNothing(infoCapRhAlocacaoConfigNova.GetValueColumn("DataInicio_CapRhAlocC")) Then
                If infoCapRhAlocacaoConfigNova.DataInicio_CapRhAlocC < mesAberto Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Mês de início informado está fechado.")
                End If
            End If

            ' The exact start-date duplicate is reported first. The overlap message is reported
            ' only when there is no duplicate, so the user gets one of the two messages.
            If ConsultarCapRhAlocacaoConfigNoMes(infoCapRhAlocacaoConfigNova).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Já existe configuração para o mês início informado.")
            ElseIf ConsultarCapRhAlocacaoConfigNoMesComFechamento(infoCapRhAlocacaoConfigNova).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Mês de início informado deve ser maior que o mês de término da configuração anterior.")
            End If

            ' Only one open-ended configuration per company may exist. This is checked in addition
            ' to the overlap tests above, so a single save can collect several messages.
            If ConsultarCapRhAlocacaoConfigSemTermino(infoCapRhAlocacaoConfigNova).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("existe outra configuração com mês término em aberto.")
            End If

            ' An empty obra means the SEFIP lookup checks the whole company for the start month,
            ' and any non-empty answer becomes a blocking message.
            verificaDesoneracao = VerificarDesoneracaoSEFIP(infoCapRhAlocacaoConfigNova.Empresa_CapRhAlocC, "", infoCapRhAlocacaoConfigNova.DataInicio_CapRhAlocC)
            If Not String.IsNullOrEmpty(verificaDesoneracao) Then
                resultado.Sucesso = False
                resultado.AddMensagem(verificaDesoneracao)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates an allocation and then records a comment describing what changed. The previous row
    ''' is read first so that its attachment can be kept and it can serve as the before side of the
    ''' comparison.
    ''' </summary>
    Private Sub AlterarCapRHAlocacao(infoCapRhAlocacao As CapRhAlocacaoInfo)
        Try
            Dim infoAnterior As CapRhAlocacaoInfo
            Using repAlocacao As New CapRhAlocacao
                With repAlocacao
                    .LoadByPrimaryKey(infoCapRhAlocacao.Num_CapRhAloc)
                    infoAnterior = .GetInfoData()
                    ' The incoming info rarely carries an attachment, so the stored attachment is
                    ' copied over whenever one exists. This keeps the Alter call from clearing it.
                    If Not infoAnterior.IsColumnNull(infoAnterior.ColumnNames.Anexo_CapRhAloc) Then infoCapRhAlocacao.Anexo_CapRhAloc = infoAnterior.Anexo_CapRhAloc
                    .Alter(infoCapRhAlocacao)
                    ' The comment is written after Alter succeeds, so a failed update leaves no
                    ' change comment behind.
                    GravarComentarioAlteracao(infoAnterior, infoCapRhAlocacao)
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes an internal comment listing previous and current values when the comparison finds
    ''' changed fields. When nothing changed, no comment is written.
    ''' </summary>
    Private Sub GravarComentarioAlteracao(infoAnterior As CapRhAlocacaoInfo, infoAtual As CapRhAlocacaoInfo)
        Dim calculoFolha As New GerCalculoFolha
        Dim anexo As New GerAnexo
        Dim resultadoComparacao As String
        Dim DescComentario As String
        Dim dicNomeCampoBD As Dictionary(Of String, String) = New Dictionary(Of String, String)

        Try

            ' The dictionary gives the comparison the label Quantidade for the Qtde_CapRhAloc
            ' column.
            dicNomeCampoBD.Add("Qtde_CapRhAloc", "Quantidade")
            resultadoComparacao = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, dicNomeCampoBD)
            ' An empty comparison result means no relevant field changed, so the method exits
            ' before any comment or link is created.
            If resultadoComparacao = "" Then
                Exit Sub
            End If

            ' The header line uses a pipe to separate the previous and current column titles.
            ' DevolveMensagensEmColunas lays the text out in those two columns.
            resultadoComparacao = calculoFolha.DevolveMensagensEmColunas("Descrição: ALTERAÇÃO DE ALOCAÇÃO DE MÃO DE OBRA" & vbNewLine & vbNewLine &
                "Parametrizações anteriores:|Parametrizações atuais:" & vbNewLine & resultadoComparacao, "38;38", 190)
            ' The folha calculator is disposed as soon as the text is formatted, because it is not
            ' needed for writing the comment.
            calculoFolha.Dispose()

            ' The comment key ties the comment to the allocation row. For example, row 40 gives
            ' CAPRHALOCACAO 40, and AtualizarVinculos then uses the same key.
            DescComentario = String.Format("CAPRHALOCACAO {0}", infoAnterior.Num_CapRhAloc)
            ' The timestamp is formatted with the general date and long time pattern of the
            ' current culture, and the author is taken from the updated info's registration user.
            anexo.InserirComentario(GerAnexo.TipoComentario.Interna, DescComentario, resultadoComparacao, [String].Format("{0:G}", DateTime.Now), infoAtual.UsrCad_CapRhAloc)
            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, DescComentario)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarCapRHAlocacaoConfig(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo)
        Try
            Using CapRhAlocacaoConfig As New CapRhAlocacaoConfig
                CapRhAlocacaoConfig.Alter(infoCapRhAlocacaoConfig)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every configuration of the company that starts on or after dataInicio. The delete
    ''' runs without a permission check.
    ''' </summary>
    Public Function ExcluirCapRHAlocacaoConfigEmpresaIgualOuMaiorData(codigoEmpresa As Integer, dataInicio As DateTime) As ResultadoExecucao
        Try
            Dim repAlocacaoConfig As New CapRhAlocacaoConfig
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}

            With repAlocacaoConfig
                .Where.Empresa_CapRhAlocC.Value = codigoEmpresa
                .Where.DataInicio_CapRhAlocC.Operator = WhereParameter.Operand.MaiorOuIgual
                .Where.DataInicio_CapRhAlocC.Value = dataInicio
                .Query.DeleteFromQuery("AND")
            End With

            ' Sucesso becomes True once DeleteFromQuery returns. Errors are rethrown, so a
            ' returned result is always a success, including when no rows matched.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the company's configuration with the highest number, or Nothing when the company has
    ''' none.
    ''' </summary>
    Public Function ConsultarUltimoCapRHAlocacaoConfig(codigoEmpresa As Integer) As CapRhAlocacaoConfigInfo
        Try
            Dim repAlocacaoConfig As New CapRhAlocacaoConfig
            With repAlocacaoConfig
                ' Top 1 with a descending order picks the highest number, which is not necessarily
                ' the configuration with the latest start date.
                .Query.Top = 1
                .Query.AddOrderBy(.ColumnNames.Num_CapRhAlocC, WhereParameter.Dir.DESC)
                .Where.Empresa_CapRhAlocC.Value = codigoEmpresa
                .Query.Load("AND")

                If repAlocacaoConfig.RowCount > 0 Then
                    Return repAlocacaoConfig.GetInfoData()
                End If

                Return Nothing
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the first configuration of the company whose start equals dataInicio exactly, or
    ''' Nothing when no such configuration exists.
    ''' </summary>
    Public Function ConsultarUltimoCapRHAlocacaoConfigEmpresaPorDataInicio(codigoEmpresa As Integer, dataInicio As DateTime) As CapRhAlocacaoConfigInfo
        Try
            Dim repAlocacaoConfig As New CapRhAlocacaoConfig
            With repAlocacaoConfig
                .Where.Empresa_CapRhAlocC.Value = codigoEmpresa
                .Where.DataInicio_CapRhAlocC.Operator = WhereParameter.Operand.Igual
                .Where.DataInicio_CapRhAlocC.Value = dataInicio
                .Query.Load("AND")

                If repAlocacaoConfig.RowCount > 0 Then
                    Return repAlocacaoConfig.GetInfoData()
                End If

                Return Nothing
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a new unsaved configuration that starts on dataInicio, with no number, no end date
    ''' and no day-count setting, stamped with the current time and user.
    ''' </summary>
    Private Function PreencherInfoCapRhAlocacaoConfig(CapRhAlocacaoConfig As CapRhAlocacaoConfigInfo, dataInicio As DateTime, usuarioLogado As String) As CapRhAlocacaoConfigInfo
        Try
            Dim CapRhAlocacaoConfigeNova As New CapRhAlocacaoConfigInfo
            ' The argument only decides whether these fields are filled. No value is copied from
            ' it, and when it is Nothing an empty info object is returned.
            If CapRhAlocacaoConfig IsNot Nothing Then
                CapRhAlocacaoConfigeNova.SetColumnNull(CapRhAlocacaoConfigeNova.ColumnNames.Num_CapRhAlocC)
                CapRhAlocacaoConfigeNova.DataInicio_CapRhAlocC = dataInicio
                CapRhAlocacaoConfigeNova.SetColumnNull(CapRhAlocacaoConfigeNova.ColumnNames.DataTermino_CapRhAlocC)
                CapRhAlocacaoConfigeNova.SetColumnNull(CapRhAlocacaoConfigeNova.ColumnNames.AlocacaoDiasTrabDesc_CapRhAlocC)
                CapRhAlocacaoConfigeNova.DataCad_CapRhAlocC = DateTime.Now
                CapRhAlocacaoConfigeNova.UsrCad_CapRhAlocC = usuarioLogado

            End If
            Return CapRhAlocacaoConfigeNova
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks one program permission for a login. It returns Sucesso True with no messages when the
    ''' permission is granted, or Sucesso False with the validation message when it is not.
    ''' </summary>
    Public Function ValidarPermissao(LoginUsuario As String, ProgramaPermissao As String, Permissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim permissoes As New GerPermissoes
        Dim valExec As Seguranca.ValidadePermissao

        resultado.Sucesso = True
        Try

            '-- Valida o usuário em questão possui permissão para executar este processo
            valExec = New Seguranca.ValidadePermissao
            valExec = permissoes.UsuarioPossuiPermissao(LoginUsuario, ProgramaPermissao, Permissao)
            If Not valExec.TemPermissao Then
                resultado.AddMensagem(valExec.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a blocking message when SEFIP has a positive desoneração value for the company, and
    ''' for the obra when one is given, in the given month. Otherwise it returns an empty string.
    ''' </summary>
    Private Function VerificarDesoneracaoSEFIP(empresa As Integer, obra As String, mes As DateTime) As String
        Dim strQuery As New Text.StringBuilder
        Dim repCapRhAlocacao As New CapRhAlocacao
        Dim objTabTemp As New UAUADODB.Recordset
        Try
            Dim mensagemDesoneracao As String = ""
            strQuery.AppendLine("SELECT ValDesoneracao_Sfp  ")
            strQuery.AppendLine("FROM Sefip")
            strQuery.AppendLine(String.Format(" WHERE Empresa_Sfp = {0}", empresa))
            ' The obra is quoted and its single quotes are doubled, because obra codes are text
            ' while the company is numeric.
            If Not String.IsNullOrEmpty(obra) Then
                strQuery.AppendLine(String.Format("   AND Obra_Sfp = '{0}'", obra.Replace("'", "''")))
            End If
            ' Mes_Sfp is compared for equality, so callers pass the first day of the month.
            strQuery.AppendLine(String.Format("   AND Mes_Sfp = {0}", MetodosGerais.FormatarDataBD(mes)))
            strQuery.AppendLine("   AND ValDesoneracao_Sfp > 0")


            objTabTemp = repCapRhAlocacao.LoadSqlRecordset(strQuery.ToString)
            If Not objTabTemp.EOF Then
                mensagemDesoneracao = "Não é permitido gravar dados quando há desoneração na SEFIP."
            End If

            Return mensagemDesoneracao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a quantity against fixed limits: at least 0.01, no more than the number of days in
    ''' the month, and at most two decimal places. All failed rules are reported together.
    ''' </summary>
    Public Function ValidaQuantidadeAlocada(mesReferencia As DateTime, quantidadeParaAlocar As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' diasNoMes is the day number of the month's last day. For example, a month ending on day
        ' 30 gives 30, and one ending on day 28 gives 28.
        Dim diasNoMes As Integer = ConversaoDatas.ObterUltimoDiaDoMes(mesReferencia, False).Day
        Try

            ' Sucesso starts as False so that the early return below reports failure. At the end
            ' it is recomputed from the message count.
            resultado.Sucesso = False
            If Not IsNumeric(quantidadeParaAlocar) Then
                resultado.AddMensagem("O valor da quantidade alocada deve ser numérica.")
                Return resultado
            End If

            ' For example, 0.005 fails both the minimum and the two-decimal rule and yields two
            ' messages, while 30.5 in a 30-day month fails only the upper limit.
            If quantidadeParaAlocar < 0.01 Then
                resultado.AddMensagem("O valor da quantidade alocada não pode ser menor que 0.01")
            End If
            If quantidadeParaAlocar > diasNoMes Then
                resultado.AddMensagem("O valor da quantidade alocada está maior que a quantidade de dias do mês.")
            End If

            If Not MetodosGerais.ValidarQuantidadeDeCasasDecimais(quantidadeParaAlocar, 2) Then
                resultado.AddMensagem("O valor de casas decimais não pode ultrapassar a 2 posições.")
            End If

            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds up the days in the month that cannot be allocated: days after a rescission in that
    ''' month, days outside the admission period, and each absence category that the company's
    ''' configuration does not count as worked.
    ''' </summary>
    Private Function RetornaQuantidadeDiasNaoTrabalhadosNoMes(codigoFuncionario As Integer, mesDeReferencia As DateTime, _
                                                              empresa As Short, obra As String) As Double
        Dim gerCap As New GerCapacitacao
        Dim funcionarioCapRh As Repositorio.CapacitacaoRH = gerCap.BuscarCapacitacaoRHPorFuncionario(codigoFuncionario, 0, 9)
        Dim qtdDiasNaoTrab As Double
        Dim licFunc As New GerLicFunc

        Try

            Using calculoFolha As New GerCalculoFolha
                With calculoFolha
                    ' Days for a rescission are added only when the rescission falls in the same
                    ' month as the reference. Comparing month starts means any day in that month
                    ' matches.
                    If Not funcionarioCapRh.DataRescisao_CapRh.Equals(DateTime.MinValue) Then
                        If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, funcionarioCapRh.DataRescisao_CapRh).Equals(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesDeReferencia)) Then
                            qtdDiasNaoTrab = .RetornaDiasNaoTrabalhadosDemitidosNoMes(funcionarioCapRh.DataRescisao_CapRh, False)
                        End If
                    End If

                    '-- Retorna todos os dias que o funcionário não trabalhou, desde da admissão até o final do mês de referência. 
                    qtdDiasNaoTrab += .RetornaDiasNaoTrabalhadosAdmitidosNoMes(codigoFuncionario, mesDeReferencia, False, False, False)

                    ' The configuration for this company and month is loaded into calculoFolha
                    ' before the ConsiderarComoDiasTrabalhados checks below ask it about each
                    ' category.
                    .CarregaValorCapRhAlocacaoConfig(empresa, mesDeReferencia)

                    ' Each category is added only when the configuration does not treat it as
                    ' worked. For example, if vacations count as worked, vacation days are not
                    ' subtracted from what can still be allocated.
                    If Not .ConsiderarComoDiasTrabalhados(_CapRhAlocacaoConfig.AlocDiasTrabDesc.Abonados) Then
                        qtdDiasNaoTrab += .RetornaDiasNaoTrabalhadosPorFaltas(codigoFuncionario, mesDeReferencia)
                    End If
                    If Not .ConsiderarComoDiasTrabalhados(_CapRhAlocacaoConfig.AlocDiasTrabDesc.Ferias) Then
                        qtdDiasNaoTrab += .RetornaDiasNaoTrabalhadosPorFerias(codigoFuncionario, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesDeReferencia),
                                                                              empresa, obra, False, False)
                    End If

                    If Not .ConsiderarComoDiasTrabalhados(_CapRhAlocacaoConfig.AlocDiasTrabDesc.Salarial) Then
                        qtdDiasNaoTrab += licFunc.RetornarDiasNaoTrabalhadosPorAfastamento_Empresa(codigoFuncionario, _
                                                                                                 MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesDeReferencia), _
                                                                                                 MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesDeReferencia), _
                                                                                                 empresa, obra, False, False, False)
                    End If
                    If Not .ConsiderarComoDiasTrabalhados(_CapRhAlocacaoConfig.AlocDiasTrabDesc.Atestado) Then
                        qtdDiasNaoTrab += .RetornaDiasNaoTrabalhadosPorAtestado(codigoFuncionario, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesDeReferencia))
                    End If
                    If Not .ConsiderarComoDiasTrabalhados(_CapRhAlocacaoConfig.AlocDiasTrabDesc.AcidenteDoencaLei) Then
                        qtdDiasNaoTrab += licFunc.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(codigoFuncionario, _
                                                                                         MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesDeReferencia), _
                                                                                         MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesDeReferencia), _
                                                                                         empresa, obra, False, False, False, False, False)

                    End If

                End With
            End Using
            Return qtdDiasNaoTrab
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports a closed company payroll month and a closed obra month as separate messages. Sucesso
    ''' is True only when neither check fires.
    ''' </summary>
    Public Function ValidarEmpresaObraFechada(empresa As Integer, obra As String, mesReferencia As DateTime, importacao As Boolean) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Try
            Using GerEmpr As New GerEmpresas
                If GerEmpr.VerificaSeEmMesFechado(empresa, mesReferencia, importacao) Then
                    resultado.AddMensagem("Ação não executada, a folha encontra-se fechada.")
                End If
            End Using
            Using gerObr As New GerObras
                ' The obra check takes the company code as a Short, so a company code outside the
                ' Short range makes CShort throw an OverflowException.
                If gerObr.ValidaSeObraEstaNoMesFechado(CShort(empresa), obra, mesReferencia) Then
                    resultado.AddMensagem("Ação não executada, a obra encontra-se fechada.")
                End If
            End Using
            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects an allocation month that lies before the employee's admission month. When the
    ''' employee record is not found, no message is added and the result is a success.
    ''' </summary>
    Public Function ValidarDataAlocacaoComDataAdmissao(codigoFuncionario As Integer, mesReferencia As DateTime) As ResultadoExecucao
        Dim capracitacaoRH As New CapacitacaoRH
        Dim resultado As New ResultadoExecucao
        Try
            capracitacaoRH.LoadByPrimaryKey(codigoFuncionario)
            If capracitacaoRH.RowCount > 0 Then
                ' The admission date is moved to the first day of its month. For example, an
                ' admission on day 20 of month M still allows an allocation for month M, but not
                ' for month M-1.
                If mesReferencia < MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, capracitacaoRH.DtAdimissao_CapRH) Then
                    resultado.AddMensagem("O mês de referência para alocação é menor que o mês de admissão.")
                End If
            End If
            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every save rule for an allocation and merges all failure messages into one result:
    ''' dismissal, complementary rescission, admission month, closed months, quantity limits,
    ''' monthly total, tax unit existence and validity, and SEFIP desoneração.
    ''' </summary>
    Public Function ValidaDadosParaSalvar(infoCapRhAlocacao As CapRhAlocacaoInfo, importacao As Boolean) As ResultadoExecucao
        Dim resultadoOperacao As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repGerCapacitacao As New GerCapacitacao
        Dim repGerLotTrib As New GerLotacaoTributaria

        Try

            ' The dismissal and complementary rescission checks are independent, so an employee in
            ' both states gets both messages.
            If repGerCapacitacao.ValidarFuncionarioDemitido(infoCapRhAlocacao.NumCapRh_CapRhAloc) Then
                resultado.AddMensagem("Alocação não foi realizado pois o funcionário está demitido.")
            End If

            If repGerCapacitacao.ValidarFuncionarioEmRescisaoComplementar(infoCapRhAlocacao.NumCapRh_CapRhAloc) Then
                resultado.AddMensagem("Alocação não foi realizado pois o funcionário está em rescisão complementar.")
            End If


            '-- A data de alocação não pode ser menor que a data de admissão do funcionário
            resultadoOperacao = ValidarDataAlocacaoComDataAdmissao(infoCapRhAlocacao.NumCapRh_CapRhAloc, infoCapRhAlocacao.DataFolha_CapRhAloc)
            If resultadoOperacao.Sucesso = False Then
                resultado.AddMensagem(resultadoOperacao.Mensagem)
            End If

            '-- Não deve salvar transferência caso exista mês fechado.
            resultadoOperacao = ValidarEmpresaObraFechada(infoCapRhAlocacao.Empresa_CapRhAloc, infoCapRhAlocacao.Obra_CapRhAloc, infoCapRhAlocacao.DataFolha_CapRhAloc, importacao)
            If resultadoOperacao.Sucesso = False Then
                resultado.AddMensagem(resultadoOperacao.Mensagem)
            End If
            resultadoOperacao = ValidaQuantidadeAlocada(infoCapRhAlocacao.DataFolha_CapRhAloc, infoCapRhAlocacao.Qtde_CapRhAloc)
            If resultadoOperacao.Sucesso = False Then
                resultado.AddMensagem(resultadoOperacao.Mensagem)
            End If

            '-- A quantidade de dias alocada não pode ultrapassar o total de dias do mês.
            resultadoOperacao = ValidaQuantidadeAlocadaParaOMesDeReferencia(infoCapRhAlocacao)
            If resultadoOperacao.Sucesso = False Then
                resultado.AddMensagem(resultadoOperacao.Mensagem)
            End If

            'Validação de lotação tributária
            If repGerLotTrib.ConsultarLotacaotributariaPorEmpresaObra(infoCapRhAlocacao.Empresa_CapRhAloc, infoCapRhAlocacao.Obra_CapRhAloc).RowCount <= 0 Then
                resultado.AddMensagem("Não existe lotação tributária cadastrada para esta obra.")
            End If

            ' The tax unit validation and the SEFIP check return text, which is added directly to
            ' the result rather than being inspected for success first.
            resultado.AddMensagem(repGerLotTrib.ValidaEmpresaOuObraNalotacao(infoCapRhAlocacao.Empresa_CapRhAloc, infoCapRhAlocacao.Obra_CapRhAloc, infoCapRhAlocacao.DataFolha_CapRhAloc))

            ' SEFIP is checked for the start of the payroll month because its month column is
            ' compared by equality.
            resultado.AddMensagem(VerificarDesoneracaoSEFIP(infoCapRhAlocacao.Empresa_CapRhAloc, infoCapRhAlocacao.Obra_CapRhAloc, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoCapRhAlocacao.DataFolha_CapRhAloc)))
            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that days not worked, plus this employee's allocations in other obras, plus the new
    ''' quantity do not exceed the number of days in the month.
    ''' </summary>
    Private Function ValidaQuantidadeAlocadaParaOMesDeReferencia(infoCapRhAlocacao As CapRhAlocacaoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim quantidadeNaoTrabalhado As Double
        Dim quantidadeJaAlocada As Double


        Try
            quantidadeNaoTrabalhado = RetornaQuantidadeDiasNaoTrabalhadosNoMes(infoCapRhAlocacao.NumCapRh_CapRhAloc, infoCapRhAlocacao.DataFolha_CapRhAloc, infoCapRhAlocacao.Empresa_CapRhAloc, infoCapRhAlocacao.Obra_CapRhAloc)
            ' With obraDiferente True the lookup returns the employee's rows in the same company
            ' and month but in other obras. The row being saved is therefore counted only through
            ' its new quantity.
            Dim alocacoes As CapRhAlocacao = ConsultarAlocacaoPorInfo(infoCapRhAlocacao, True)
            If alocacoes.RowCount > 0 Then
                Do While Not alocacoes.DefaultView.EOF
                    ' Rows carrying the same number as the record being saved are skipped, so an
                    ' edited row's old amount is never added to its new one.
                    If infoCapRhAlocacao.Num_CapRhAloc <> alocacoes.Num_CapRhAloc Then
                        quantidadeJaAlocada += alocacoes.Qtde_CapRhAloc
                    End If
                    alocacoes.MoveNext()
                Loop
            End If

            ' For example, in a 30-day month with 4 days not worked and 20 days already allocated,
            ' a new quantity of 7 gives 31 and fails, while 6 gives exactly 30 and passes, since
            ' only a total greater than the day count is rejected.
            If quantidadeNaoTrabalhado + quantidadeJaAlocada + infoCapRhAlocacao.Qtde_CapRhAloc > ConversaoDatas.ObterUltimoDiaDoMes(infoCapRhAlocacao.DataFolha_CapRhAloc, False).Day Then
                resultado.AddMensagem(String.Format("Dias alocados maior que a quantidade de dias no mês. Dias não trabalhados: {0}. Dias já alocados: {1}",
                                                    quantidadeNaoTrabalhado, quantidadeJaAlocada))
            End If
            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the employees whose days not worked plus allocated days exceed the days in the month,
    ''' for the given companies and optional obras and employees. Each row carries the two sums,
    ''' their total and a fixed observation text.
    ''' </summary>
    Public Function ValidaDiasNaoTrabMaisAlocacaoMaiorQueQtdeDiasMes(dataReferencia As DateTime, empresa As [String], Optional obras As [String] = "", Optional funcionarios As [String] = "") As CapRhAlocacao
        Try
            Dim strSql As New System.Text.StringBuilder
            Dim calculoFolha As New GerCalculoFolha
            Dim repCapRhAlocacao As New CapRhAlocacao

            '-- Obtém os dias não trabalhado
            With strSql
                ' Per employee, the sums add both halves of the union: the days-not-worked branch
                ' and the allocation branch, whose DiasNaoTrab column is always 0.
                .AppendLine("    SELECT Resultado.Num_CapRH, CapRhEmpresa.Empresa_CapEmp, CapRhEmpresa.Obra_CapEmp,")
                .AppendLine("       SUM(Resultado.DiasNaoTrab) AS DiasNaoTrabalhados,")
                .AppendLine("       SUM(Resultado.DiasAloc) AS QtdeAlocada,")
                .AppendLine("       SUM(Resultado.DiasNaoTrab + Resultado.DiasAloc) As TotalDiasAlocNaoTtrab,")
                .AppendLine("       'Dias de alocação de mão de obra ultrapassam a quantidade de dias do mês' AS Observacao")
                .AppendLine("      FROM (")
                .AppendLine(String.Format("             {0}", calculoFolha.RetornaSQLDiasNaoTrabPorEmpresaEObra(empresa, obras, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataReferencia), MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataReferencia))))
                .AppendLine("              UNION ALL")
                ' RetornarQtdeAlocacaoPorEmpresa is called without blnExecuta, so it returns SQL
                ' text for the UNION ALL instead of running a query.
                .AppendLine(String.Format("             {0}", RetornarQtdeAlocacaoPorEmpresa(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataReferencia), MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataReferencia), empresa, obras)))
                .AppendLine("           )AS Resultado")
                ' Joining CapRhEmpresa for the month's first day keeps only employees with a
                ' company record in that month. The company, obra and employee lists are inserted
                ' verbatim into IN lists.
                .AppendLine("INNER JOIN CapRhEmpresa")
                .AppendLine("        ON CapRhEmpresa.NumCapRh_CapEmp =  Resultado.Num_CapRH")
                .AppendLine(String.Format("      AND CapRhEmpresa.Empresa_CapEmp IN ({0})", empresa))
                If obras <> "" Then
                    .AppendLine(String.Format("  AND CapRhEmpresa.Obra_CapEmp IN ({0})", obras))
                End If
                .AppendLine(String.Format("       AND DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataReferencia))))
                If funcionarios <> "" Then
                    .AppendLine(String.Format("   AND CapRhEmpresa.NumCapRh_CapEmp IN ({0})", funcionarios))
                End If
                .AppendLine("   GROUP BY Resultado.Num_CapRH, CapRhEmpresa.Empresa_CapEmp, CapRhEmpresa.Obra_CapEmp")
                ' Employees with no allocated days are left out, even if their days not worked
                ' alone exceed the month's length.
                .AppendLine("     HAVING SUM(resultado.DiasAloc) > 0")
                ' The month's length is computed in SQL. DateAdd(M, 1, start) is the first day of
                ' the next month, Day of that is 1, and subtracting it gives the last day of the
                ' month. For example, a 31-day month gives 31.
                .AppendLine(String.Format("        AND SUM(resultado.DiasNaoTrab + resultado.DiasAloc) > Day(DateAdd(DD, -Day(DateAdd(M, 1, {0})), DateAdd(M, 1, {1})))",
                                          MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataReferencia)), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataReferencia))))
            End With

            ' The rows are loaded into the repository object that is returned, so callers read the
            ' results from it directly.
            repCapRhAlocacao.LoadFromSqlRepository(strSql.ToString)
            Return repCapRhAlocacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one allocation with no permission or closed-month check. The repository is disposed
    ''' by Using.
    ''' </summary>
    Public Sub ExcluiCapRHAlocacao(infoCapRhAlocacao As CapRhAlocacaoInfo)
        Try
            Using CapRhAlocacao As New CapRhAlocacao
                CapRhAlocacao.Delete(infoCapRhAlocacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluiCapRHAlocacaoConfig(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo)
        Try
            Using CapRhAlocacaoConfig As New CapRhAlocacaoConfig
                CapRhAlocacaoConfig.Delete(infoCapRhAlocacaoConfig)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a configuration only when the user has exclusion permission on GEEMP. The permission
    ''' result itself is returned, so success here means permission was granted.
    ''' </summary>
    Public Function ExcluiDadosCapRHAlocacaoConfig(infoCapRhAlocacaoConfig As CapRhAlocacaoConfigInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim permissoes As New GerPermissoes
            Dim valExec As ResultadoExecucao

            '-- Valida o usuário em questão possui permissão para executar este processo
            valExec = ValidarPermissao(usuarioLogado, "GEEMP", EnumPermissaoUAU.Exclusao)
            If valExec.Sucesso Then
                ExcluiCapRHAlocacaoConfig(infoCapRhAlocacaoConfig)
            End If

            Return valExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formats one validation result for screen display, with optional employee header data, a line
    ''' break before the block and a key value showing the payroll month.
    ''' </summary>
    Private Function MontaMensagemResultadoTela(infoCapRhAlocacao As CapRhAlocacaoInfo, preencheDadosFuncionario As Boolean, adicionaQuebraDeLinha As Boolean, resultado As ResultadoExecucao, montarCabecalho As Boolean, mensagemInicial As [String], campoChave As String) As String
        ' A missing result or one with no messages produces an empty string, and no employee
        ' lookup is made.
        If resultado Is Nothing Then
            Return String.Empty
        End If

        If resultado.QuantidadeMensagens = 0 Then
            Return String.Empty
        End If
        Dim gerCap As New GerCapacitacao
        ' The employee's company, person code, obra and name are looked up from the allocation's
        ' employee record number.
        Dim funcionarioCapRh As CapacitacaoRH = gerCap.ConsultarCapacitacaoRH(infoCapRhAlocacao.NumCapRh_CapRhAloc)
        ' The key value is shown only when campoChave has text after trimming. For example, an
        ' allocation for month 3 is shown as 03 followed by a slash and the year.
        Dim dtoDadosFormulario As New DTODadosFormularioMensagem With {.CodigoEmpresa = funcionarioCapRh.Empresa_CapRH, .CodigoFuncionario = funcionarioCapRh.CodPes_CapRH, _
                                                                       .CodigoObra = funcionarioCapRh.Obra_CapRH, .DescricaoCampoChave = campoChave.Trim(), _
                                                                       .FormatarEmColunas = True, .MensgemInicial = mensagemInicial, .MontarCabecalho = montarCabecalho, _
                                                                       .NomeFuncionario = gerCap.RetornaNomeFuncionario(funcionarioCapRh.Num_CapRH), _
                                                                       .ValorCampoChave = If(campoChave.Trim().Length > 0, infoCapRhAlocacao.DataFolha_CapRhAloc.ToString("MM/yyyy"), ""), _
                                                                       .PreencheDadosFuncionario = preencheDadosFuncionario, _
                                                                       .AdicionaQuebraDeLinha = adicionaQuebraDeLinha _
                                                                       }
        ' The last argument tells MontaMensagemResultado whether a key column is being shown, and
        ' it uses the same trimmed test as above.
        Return (New MensagemUtil).MontaMensagemResultado(dtoDadosFormulario, resultado, campoChave.Trim().Length > 0)


    End Function

    ''' <summary>
    ''' Formats one validation result from an import line, finding the employee by company and
    ''' registration number instead of by record number.
    ''' </summary>
    Public Function MontaMensagemResultadoImportacao(empresa As Short, matricula As String, campoChave As String, adicionaQuebraDeLinha As Boolean, resultado As ResultadoExecucao, montarCabecalho As Boolean, Optional mensagemInicial As String = "") As String
        If resultado Is Nothing Then
            Return String.Empty
        End If

        If resultado.QuantidadeMensagens = 0 Then
            Return String.Empty
        End If

        Dim codgioEmpresa As Int16 = 0
        Dim codgioFuncionario As Integer = 0
        Dim codgioObra As String = ""
        Dim nomeFuncionario As String = ""
        Dim gerCap As New GerCapacitacao()
        ' The obra argument is empty, so the search uses only the company and the registration
        ' number.
        Dim funcionarioCapRh As CapacitacaoRH = gerCap.ConsultarFuncPorEmpresaObraMatricula(empresa, "", matricula)
        ' When no employee matches, the header shows company 0, employee 0, an empty obra and an
        ' empty name.
        If funcionarioCapRh.RowCount > 0 Then
            Dim capacitacao As CapacitacaoRH = gerCap.ConsultarCapacitacaoRH(CInt(funcionarioCapRh.GetColumn("Num_CapRH")))
            codgioEmpresa = capacitacao.Empresa_CapRH
            codgioFuncionario = capacitacao.CodPes_CapRH
            codgioObra = capacitacao.Obra_CapRH
            nomeFuncionario = gerCap.RetornaNomeFuncionario(capacitacao.Num_CapRH)
        End If
        ' The key value is the last eight characters of the registration number. Here campoChave
        ' is not trimmed, so a key made only of spaces still counts as present.
        Dim dtoDadosFormulario As New DTODadosFormularioMensagem With {
                                                                      .CodigoEmpresa = codgioEmpresa, .CodigoFuncionario = codgioFuncionario, _
                                                                      .CodigoObra = codgioObra, _
                                                                      .DescricaoCampoChave = campoChave, .FormatarEmColunas = True, _
                                                                      .MensgemInicial = mensagemInicial, .MontarCabecalho = montarCabecalho, _
                                                                      .NomeFuncionario = nomeFuncionario, _
                                                                      .ValorCampoChave = If(campoChave.Length > 0, Right(matricula, 8), ""), _
                                                                      .PreencheDadosFuncionario = True, _
                                                                      .AdicionaQuebraDeLinha = adicionaQuebraDeLinha _
                                                                       }
        Return (New MensagemUtil).MontaMensagemResultado(dtoDadosFormulario, resultado, campoChave.Length > 0)
    End Function

    ''' <summary>
    ''' Turns the stored import results into one formatted text, grouping lines that share an
    ''' employee, company, obra and, when a key column is used, month, so the employee header is
    ''' printed once per group.
    ''' </summary>
    Public Function TratarResultadoValidacaoComMensagem(campoChave As String, mensagemInicial As String) As ResultadoExecucao
        Dim strIndexAlocacao As String
        Dim infoAlocacao As New CapRhAlocacaoInfo
        Dim resultado As New ResultadoExecucao
        Dim dicIndexValidado As New Dictionary(Of String, Double)
        ' The list is sorted so that entries of one group are adjacent. AlimentaListaMensagem must
        ' have run first, because with the list still Nothing this query throws before the Try.
        Dim listDto As List(Of DTOImportaAlocacao) = (From Item In ListaDtoImportaAlocacao
                                                    Order By Item.NumCapRH, Item.CodEmpresaAlocacao, Item.CodObraAlocacao, Item.MesFolha
                                                    Select Item).ToList()

        Try
            For Each item In listDto
                ' For example, employee 15, company 2 and obra A1 give 15-2-A1. A dash and the
                ' item's month are appended only when campoChave is not blank.
                strIndexAlocacao = [String].Format("{0}-{1}-{2}{3}", item.NumCapRH, item.CodEmpresaAlocacao,
                                                 item.CodObraAlocacao, If(campoChave.Trim.Length > 0, "-" & item.MesFolha, ""))

                ' The same info object is reused for every item, and only its employee and month
                ' are overwritten, which are the fields MontaMensagemResultadoTela reads.
                infoAlocacao.NumCapRh_CapRhAloc = item.NumCapRH
                infoAlocacao.DataFolha_CapRhAloc = item.MesFolha
                ' A repeated key adds only the item's messages, with no header and no line break.
                If dicIndexValidado.ContainsKey(strIndexAlocacao) Then
                    resultado.AddTexto(MontaMensagemResultadoTela(infoAlocacao, False, False, item.ResultadoIncosistencia, False, "", campoChave))
                Else
                    dicIndexValidado.Add(strIndexAlocacao, 0)
                    ' The very first entry, while resultado still reports no messages, gets the
                    ' full header and mensagemInicial. Later new groups get the employee header
                    ' after a line break.
                    If resultado.QuantidadeMensagens = 0 Then
                        resultado.AddTexto(MontaMensagemResultadoTela(infoAlocacao, True, False, item.ResultadoIncosistencia, True, mensagemInicial, campoChave))
                    Else
                        resultado.AddTexto(MontaMensagemResultadoTela(infoAlocacao, True, True, item.ResultadoIncosistencia, False, "", campoChave))
                    End If
                End If

            Next
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends one import result, creating the list on first use so callers never have to
    ''' initialise it.
    ''' </summary>
    Public Sub AlimentaListaMensagem(dtoImportaAlocacao As DTOImportaAlocacao)
        Try
            If IsNothing(ListaDtoImportaAlocacao) Then
                ListaDtoImportaAlocacao = New List(Of DTOImportaAlocacao)
            End If

            ListaDtoImportaAlocacao.Add(dtoImportaAlocacao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Discards all stored import results by setting the list back to Nothing, so the next
    ''' AlimentaListaMensagem starts a fresh list.
    ''' </summary>
    Public Sub LimpaListaMensagem()
        Try
            If (Not IsNothing(ListaDtoImportaAlocacao)) Then
                ListaDtoImportaAlocacao = Nothing
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True only when the list exists and holds at least one entry. Both a Nothing list and an
    ''' emptied list give False.
    ''' </summary>
    Public Function ExisteIncosistencia() As Boolean
        Try

            If IsNothing(ListaDtoImportaAlocacao) Then
                Return False
            End If

            Return ListaDtoImportaAlocacao.Count > 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 for a list that was never created or was cleared, so callers can loop from 0 to
    ''' the count minus 1 without a Nothing check.
    ''' </summary>
    Public Function RetornarCountListaMensagem() As Integer
        Try
            If IsNothing(ListaDtoImportaAlocacao) Then
                Return 0
            End If
            Return ListaDtoImportaAlocacao.Count

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the entry at the index, or Nothing when there is no list or the index is past the
    ''' end.
    ''' </summary>
    Public Function RetornarItemListaMensagem(indexLista As Integer) As DTOImportaAlocacao
        Try
            If IsNothing(ListaDtoImportaAlocacao) Then
                Return Nothing
            End If

            ' Only the upper bound is checked here. A negative index reaches the List indexer,
            ' which throws ArgumentOutOfRangeException.
            If (indexLista >= ListaDtoImportaAlocacao.Count) Then
                Return Nothing
            End If
            Return ListaDtoImportaAlocacao(indexLista)

        Catch ex As Exception
            Throw
        End Try
    End Function


#Region "IDisposable Support"
    ''' <summary>
    ''' Flag set by the first Dispose call. Repeated calls find it set and do nothing further.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The guarded block is empty, so Dispose only records that it ran and releases nothing.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' SuppressFinalize tells the runtime not to run a finaliser for this instance, since
        ' disposal has already happened.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
