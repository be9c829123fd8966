' Maintains the monthly lotation rows in CapRhEmpresa, each tied to a capacitation number, a
' company and a payroll month, and offers read helpers for work contracts, salaries, expiring
' fixed-term contracts and CPF lookups. Inserts and single-row deletes go through the repository
' entity with an info object from PreencherInfoCapRHEmpresa, which moves the date to the first day
' of its month. Updates and bulk deletes build SQL text and run it with ExecuteSql, formatting
' dates with FormatarDataBD. Company lists arrive as comma-separated strings and pass through
' MontarListaEmpresas before they reach an IN clause. Every method rethrows exceptions unchanged,
' so callers handle errors.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports System.Linq

Partial Public Class GerCapacitacao

#Region "CapRHEMPRESA"

    ''' <summary>
    ''' Calls InserirCapRHEmpresa once per month while dataInicio &lt;= dataTermino, so nothing is
    ''' inserted when the start is after the end. Example: a start on the 15th of month M and an end
    ''' on the 10th of M+2 inserts M and M+1 only, because the 15th of M+2 is past the end. DateAdd
    ''' clamps the day to a shorter month (31st to 28th or 29th), and later months keep the clamped
    ''' day.
    ''' </summary>
    Public Sub InserirCapRHEmpresaPorFuncionarioEPeriodo(numCap As Integer, dataInicio As Date, dataTermino As Date)
        Try
            Do While dataInicio <= dataTermino
                InserirCapRHEmpresa(numCap, String.Empty, dataInicio)
                dataInicio = DateAdd(DateInterval.Month, 1, dataInicio)
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub InserirCapRHEmpresaPorFuncionario(numCap As Integer, dataFolha As Date)
        Try
            Me.InserirCapRHEmpresa(numCap, String.Empty, dataFolha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The new row takes ContabilizaPagadora from the employee's CapacitacaoRH record, so
    ''' LoadByPrimaryKey must run before the info object is built.
    ''' </summary>
    Public Sub InserirCapRHEmpresaInformandoEmpresaObra(numCap As Integer, empresa As Integer, obra As String, dataFolha As Date)
        Dim infoCapRHEmpresa As CapRhEmpresaInfo
        Dim capRHEmpresa As New CapRhEmpresa
        Dim capRH As New CapacitacaoRH

        Try
            capRH.LoadByPrimaryKey(numCap)
            infoCapRHEmpresa = PreencherInfoCapRHEmpresa(numCap, empresa, obra, dataFolha, CByte(capRH.GetColumn("ContabilizaPagadora_CapRh")))
            capRHEmpresa.Insert(infoCapRHEmpresa)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Matches only rows whose stored date equals dataFolha exactly. Rows inserted through
    ''' PreencherInfoCapRHEmpresa carry the first day of the month, so callers pass that day. Single
    ''' quotes in obra are doubled so the value stays inside the SQL literal.
    ''' </summary>
    Public Sub AlterarCapRHEmpresa(numCap As Integer, empresa As Integer, obra As String, dataFolha As Date)
        Dim capRHEmpresa As New CapRhEmpresa
        Dim sql As String

        Try
            sql = $"UPDATE CapRhEmpresa SET Empresa_CapEmp = {empresa}, Obra_CapEmp = '{Replace(obra, "'", "''")}'"
            sql &= $"{vbCrLf}   WHERE NumCapRh_CapEmp = {numCap} AND DataFolha_CapEmp = {FormatarDataBD(dataFolha)}"

            capRHEmpresa.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same update as AlterarCapRHEmpresa, but &gt;= applies the new company and obra to the given
    ''' month and every later month of the employee.
    ''' </summary>
    Private Sub AlterarCapRHEmpresaComDataMaiorOuIgual(numCap As Integer, empresa As Integer, obra As String, dataFolha As Date)
        Dim capRHEmpresa As New CapRhEmpresa
        Dim sql As String

        Try
            sql = $"UPDATE CapRhEmpresa SET Empresa_CapEmp = {empresa}, Obra_CapEmp = '{Replace(obra, "'", "''")}'"
            sql &= $"{vbCrLf}   WHERE NumCapRh_CapEmp = {numCap} AND DataFolha_CapEmp >= {FormatarDataBD(dataFolha)}"

            capRHEmpresa.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites company and obra on every month of the employee, whatever its date.
    ''' </summary>
    Private Sub AlterarCapRHEmpresaPorFuncionario(numCap As Integer, empresa As Integer, obra As String)
        Dim capRHEmpresa As New CapRhEmpresa
        Dim sql As String

        Try
            sql = $"UPDATE CapRhEmpresa SET Empresa_CapEmp = {empresa}, Obra_CapEmp = '{Replace(obra, "'", "''")}'"
            sql &= $"{vbCrLf}   WHERE NumCapRh_CapEmp = {numCap}"

            capRHEmpresa.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ' Criado para a funcionalidade: 19.6095 - Contabilizar o "pagador" no fechamento das férias do beneficiário terceiro.
    '   Não usar para nenhum outro proposito, verificar realmente se os valores trazidos serão persistidos antes de iniciar qualquer codificação
    ' OBS.: Para o futuro, será necessário fazer uma revisão geral desta tela de CapRhEmpresa (Lotação do Funcionário). Já esta explicito no Caso, que sempre mandaram suporte fazer
    '   apenas alterações rapidas e emergenciais, deixando de lado toda a codificação antiga da tela e aumento no débito tecnico, 
    '   acredito que tenha mais CasosTestes associados a este funcionalidade
    Public Sub AlterarCapRHEmpresaContabilizaPagadora(numCap As Integer, dataFolha As Date, contabilizaPagadora As Byte)  ' Como o Sistema atual não permite ter rodizio na alteração da lotação, atuarei apenas na lotação do mês selecionado pelo usuário
        ' Updates only rows that match the employee, the company of the row on dataFolha, and
        ' either dataFolha itself or the month rows covered by a definitive vacation in progress
        ' that month.
        Dim capRHEmpresa As New CapRhEmpresa
        Dim sql As New StringBuilder

        Try
            With sql
                ' UPDATE ... FROM with a join limits the update to rows present in the derived
                ' table CapRHEmpresaAlterar below.
                .AppendLine($"UPDATE CapRhEmpresa SET ContabilizaPagadora_CapEmp = {contabilizaPagadora} FROM CapRhEmpresa ")
                .AppendLine("INNER JOIN (")
                ' ISNULL falls back to the current month's date when no vacation row matched, so
                ' the selected month is still updated.
                .AppendLine("	SELECT Num_CapRH, Empresa_CapEmp, ISNULL(Ferias.DataFolha_CapEmp, CapRhEmpresaAtual.DataFolha_CapEmp) AS DataFolha_CapEmp FROM CapacitacaoRH ")
                ' Picks the employee's lotation rows whose month lies between the
                ' first-day-of-month forms of the vacation start and end, so a vacation spanning
                ' two months yields two target dates.
                .AppendLine("	LEFT JOIN (SELECT NumCapRH_Fer, ContabilizaPagadora_CapEmp, DataFolha_CapEmp")
                .AppendLine("				 FROM FERIAS")
                .AppendLine("		   INNER JOIN CapRhEmpresa")
                .AppendLine("				   ON NumCapRh_CapEmp = NumCapRH_Fer")
                .AppendLine($"				  AND DataFolha_CapEmp BETWEEN {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataIniFerias_Fer")}")
                .AppendLine($"				  AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataFimFerias_Fer")}")
                ' A vacation counts if it covers the first or the last day of dataFolha's month.
                .AppendLine($"			WHERE ({FormatarDataBD(dataFolha)} BETWEEN DataIniFerias_Fer AND DataFimFerias_Fer")
                .AppendLine($"                 OR {FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataFolha))} BETWEEN DataIniFerias_Fer AND DataFimFerias_Fer)")
                .AppendLine("				  AND FeriasDefinit_Fer = 1")
                .AppendLine("			) Ferias")
                .AppendLine("		   ON CapacitacaoRH.Num_CapRH     = Ferias.NumCapRH_Fer")
                .AppendLine("	LEFT JOIN (")
                .AppendLine("		 SELECT NumCapRh_CapEmp, DataFolha_CapEmp, Empresa_CapEmp FROM CapRhEmpresa")
                .AppendLine($" 		 WHERE DataFolha_CapEmp = {FormatarDataBD(dataFolha)}")
                .AppendLine("	 ) CapRhEmpresaAtual ON CapacitacaoRH.Num_CapRH = CapRhEmpresaAtual.NumCapRh_CapEmp")
                ' Filtering on the left-joined table drops employees with no row on dataFolha, so
                ' nothing is updated in that case.
                .AppendLine($"	WHERE CapRhEmpresaAtual.NumCapRh_CapEmp = {numCap}")
                .AppendLine(" ) CapRHEmpresaAlterar")
                .AppendLine(" ON CapRHEmpresaAlterar.Num_CapRH = CapRhEmpresa.NumCapRh_CapEmp")
                .AppendLine(" AND CapRHEmpresaAlterar.Empresa_CapEmp = CapRHEmpresa.Empresa_CapEmp")
                .AppendLine(" AND CapRHEmpresaAlterar.DataFolha_CapEmp = CapRhEmpresa.DataFolha_CapEmp")
            End With

            capRHEmpresa.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' Criado para a funcionalidade: 26.6507 - Rodizio Errado em Mudança de Lotação
    ' Chamado para a tela de Lotação de CapRhEmpresa atualizar o indicador de Cálculo do IRRF, conforme a escolha do usuário
    Public Sub AlterarIndicativoCalculoCapRhEmpresa(numCapRh As Integer, dataOcorrencia As Date, indicativoCalculo As Integer)
        ' The UPDATE's FROM and WHERE text comes from MontaConsultaCapRhEmpresaSemCalculos, which
        ' receives the first day of dataOcorrencia's month. That query decides which rows get the
        ' new indicator.
        Dim sql As New StringBuilder
        Dim capRhEmpresa As New CapRhEmpresa
        Try
            With sql
                .AppendLine($"UPDATE CapRhEmpresa SET IndicaCalculoIRRF_CapEmp = {indicativoCalculo} ")
                .AppendLine($"{ MontaConsultaCapRhEmpresaSemCalculos(numCapRh, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataOcorrencia))} " )
            End With
            capRhEmpresa.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds the key from numCap, company and the month start of dataFolha; obra and
    ''' contabilizaPagadora are left empty because only the key fields identify the row.
    ''' </summary>
    Public Sub ExcluirCapRHEmpresa(numCap As Integer, empresa As Integer, dataFolha As Date)
        Dim info As CapRhEmpresaInfo
        Dim capRHEmpresa As New CapRhEmpresa

        Try
            info = Me.PreencherInfoCapRHEmpresa(numCap, empresa, Nothing, dataFolha, Nothing)
            capRHEmpresa.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only the start is moved to the first day of its month, so a mid-month start still includes
    ''' that month's row. Example: a start on the 20th of M and an end on the 5th of M+2 removes M,
    ''' M+1 and M+2, since BETWEEN is inclusive and the first day of M+2 is before the 5th.
    ''' </summary>
    Public Sub ExcluirCapRHEmpresaPorPeriodo(numCapRh As Integer, empresa As Integer, dataInicio As Date, dataTermino As Date)
        Dim sql As String
        Dim capRHEmpresa As New CapRhEmpresa

        Try
            dataInicio = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataInicio)
            sql = $"DELETE FROM CapRhEmpresa WHERE NumCapRh_CapEmp = {numCapRh} And Empresa_CapEmp = {empresa}"
            sql &= $"{vbCrLf}   And DataFolha_CapEmp BETWEEN {FormatarDataBD(dataInicio)} And {FormatarDataBD(dataTermino)}"

            capRHEmpresa.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Removes every month row of the employee, across all companies.
    ''' </summary>
    Public Sub ExcluirCapRHEmpresaPorFuncionario(numCapRh As Integer)
        Dim capRHEmpresa As New CapRhEmpresa
        Dim sql As String

        Try
            sql = $"DELETE FROM CapRhEmpresa WHERE NumCapRh_CapEmp = {numCapRh}"
            capRHEmpresa.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes, for the listed companies, lotation months after mesFechamento of employees
    ''' dismissed before mesFechamento. The comparisons are strict, so a month equal to
    ''' mesFechamento and a dismissal on that day are kept. The SQL runs through a CalculoMes
    ''' instance that Using disposes afterwards.
    ''' </summary>
    Public Sub ExcluirCapRHEmpresaAposRescisao(empresas As String, mesFechamento As Date)
        Dim sql As String

        Try
            sql = $" DELETE FROM CapRHEmpresa" &
                   "         FROM CapRHEmpresa  " &
                   " INNER JOIN CapacitacaoRH          " &
                   "         ON Num_CapRH = NumCapRH_CapEmp" &
                   $"       WHERE Empresa_CapEmp In ({MontarListaEmpresas(empresas)}) " &
                   $"    AND DataFolha_CapEmp > {FormatarDataBD(mesFechamento)} " &
                   $"    AND DtDemissao_CapRH < {FormatarDataBD(mesFechamento)} "

            Using calcMes As New CalculoMes
                calcMes.ExecuteSql(sql)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Splits on commas, trims spaces and single quotes and parses each part with the invariant
    ''' culture, so "'1', '2'" becomes "1,2". An empty or non-numeric part, such as after a trailing
    ''' comma, makes Integer.Parse throw FormatException.
    ''' </summary>
    Private Shared Function MontarListaEmpresas(empresas As String) As String
        Dim codigos As List(Of Integer) = empresas.Split(","c).Select(Function(e) Integer.Parse(e.Trim().Trim("'"c).Trim(), Globalization.CultureInfo.InvariantCulture)).ToList
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' The date is moved to the first day of its month, which is the form the equality filters in
    ''' this region expect.
    ''' </summary>
    Private Function PreencherInfoCapRHEmpresa(numCap As Integer, empresa As Integer, obra As String, dataFolha As Date, contabilizaPagadora As Byte) As CapRhEmpresaInfo
        Dim capRhLotacao As New CapRhEmpresaInfo

        Try
            With capRhLotacao
                .NumCapRh_CapEmp = numCap
                .Empresa_CapEmp = empresa
                .Obra_CapEmp = obra
                .DataFolha_CapEmp = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataFolha)
                .ContabilizaPagadora_CapEmp = contabilizaPagadora
            End With

            Return capRhLotacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "CAPRHCONTRATOTRABALHO"

    ''' <summary>
    ''' Despite the parameter name, filters by NumCapRH_CapRhCT, the employee's capacitation number.
    ''' Left joins keep the contract when no educational entity exists, leaving the entity and
    ''' person columns empty.
    ''' </summary>
    Public Function ConsultarCapRhContratoTrabalhoPorCodigo(numContrato As Integer) As CapRHContratoTrabalho
        Try
            Dim capRHContratoTrabalho As New CapRHContratoTrabalho

            With capRHContratoTrabalho
                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultExpression("CapRHContratoTrabalho.*, EntidadeEducativa.*")
                .Joins.Add("EntidadeEducativa", DAL.JoinParameter.enumJoinType.Left)
                .Joins("EntidadeEducativa").NumEntEduc_CapRhCT.JoinColumn = "Numero_educ"
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.Left)
                ' Pessoas joins on the educational entity's CodPes_educ, so Cod_pes and Nome_pes
                ' describe that entity, not the employee.
                .Joins("Pessoas").AddJoinCondition(.Joins("EntidadeEducativa"), EntidadeEducativa.Parameters.CodPes_educ, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Where.NumCapRH_CapRhCT.Value = numContrato
                .Query.Load("AND")
            End With

            Return capRHContratoTrabalho
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the employee's contract rows without joins, filtered only by capacitation number.
    ''' </summary>
    Public Function ConsultarCapRhContratoTrabalhoPorFuncionario(numCap As Integer) As CapRHContratoTrabalho
        Try
            Using capRHContratoTrabalho As New CapRHContratoTrabalho
                With capRHContratoTrabalho
                    .Where.NumCapRH_CapRhCT.Value = numCap
                    .Query.Load("AND")
                End With

                Return capRHContratoTrabalho
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "SALARIOFUNC"

    ''' <summary>
    ''' Loads the employee's salary rows, filtered only by capacitation number.
    ''' </summary>
    Public Function ConsultarSalarioFuncPorFuncionario(numCap As Integer) As SalarioFunc
        Try
            Using salarioFunc As New SalarioFunc
                With salarioFunc
                    .Where.NumCapRH_SalF.Value = numCap
                    .Query.Load("AND")
                End With

                Return salarioFunc
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Lists contracts with TipoContrato_CapRh = 2 in the given processing companies whose end date
    ''' falls in the month after dtDataDeReferencia. Example: a reference in March checks April 1
    ''' through the last day of April. Returns an empty string when none match; otherwise it returns
    ''' a heading and pipe-separated rows laid out by DevolveMensagensEmColunas.
    ''' </summary>
    Public Function ConsultaContratoPorPrazoDeterminado(dtDataDeReferencia As Date, strEmpresas As String) As String
        Dim strSQL As New System.Text.StringBuilder
        Dim gFolha As New GerCalculoFolha
        Dim rsFunc As New Repositorio.CalculoMes
        Dim strMensagem As New System.Text.StringBuilder
        Dim rsGeral As New UAUADODB.Recordset
        Try
            With strSQL
                .AppendLine("    Select Empresa_CapRH, Obra_CapRH, CodPes_CapRH, MatFunc_CapRh, nome_pes, DtTerminoContrato_CapRhCT")
                .AppendLine("      FROM CapacitacaoRH")
                .AppendLine("INNER JOIN CapRHContratoTrabalho On CapRHContratoTrabalho.NumCapRH_CapRhCT = CapacitacaoRH.Num_CapRH")
                .AppendLine("INNER JOIN Pessoas On Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                .AppendLine("     WHERE TipoContrato_CapRh = 2")
                .AppendLine("      And EmpresaProc_CapRh In (" & MontarListaEmpresas(strEmpresas) & ")")
                .AppendLine("      And DtTerminoContrato_CapRhCT BETWEEN " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataDeReferencia.AddMonths(1))))
                .AppendLine("                                        And " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtDataDeReferencia.AddMonths(1))))

                rsGeral = rsFunc.LoadSqlRecordset(strSQL.ToString)
            End With

            If rsGeral.EOF Then
                Return ""
            Else
                strMensagem.Clear()
                strMensagem.AppendLine(vbCrLf & "Funcionário(s) contratado(s) por prazo determinado com vencimento no próximo mês:")
                strMensagem.AppendLine("EMPRESA|OBRA|FUNCIONÁRIO|MATRÍCULA|NOME|DATA TÉRMINO")
                ' Each record becomes one pipe-separated line in the same column order as the
                ' header line.
                Do While Not rsGeral.EOF
                    strMensagem.AppendLine(rsGeral.Fields("Empresa_CapRH").Value & "| " & rsGeral.Fields("Obra_CapRH").Value & "| " & rsGeral.Fields("CodPes_CapRH").Value & "| " &
                                           rsGeral.Fields("MatFunc_CapRh").Value & "| " & rsGeral.Fields("nome_pes").Value & "| " & rsGeral.Fields("DtTerminoContrato_CapRhCT").Value)
                    rsGeral.MoveNext()
                Loop

                Return gFolha.DevolveMensagensEmColunas(strMensagem.ToString, "7;7;16;16;50")

            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when the employee has no contract with an educational entity. With several
    ''' matching rows, the value is read from the current row after the load.
    ''' </summary>
    Public Function ConsultarNumeroEntidadeEducativaDoFuncionario(numCapRh As Integer) As Integer
        Dim capRhContratoTrabalho As New CapRHContratoTrabalho
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("SELECT NumEntEduc_CapRhCT FROM CapRHContratoTrabalho ")
                .AppendLine(" WHERE NumEntEduc_CapRhCT IS NOT NULL")
                .AppendLine($"  AND NumCapRH_CapRhCT = {numCapRh}")
            End With

            capRhContratoTrabalho.LoadFromSqlRepository(sql.ToString)

            Return If(capRhContratoTrabalho.RowCount > 0, capRhContratoTrabalho.NumEntEduc_CapRhCT, 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Drops blank CPFs, doubles quotes, and returns an empty list without querying when nothing
    ''' remains. Repeated CPFs in the input do not repeat results, because IN matches each row once.
    ''' A person with several CapacitacaoRH records yields one pair per record.
    ''' </summary>
    Public Function ConsultarFuncionarioPorCpf(cpf As List(Of String)) As List(Of (cpf As String, matricula As String))
        Dim sql As New StringBuilder
        Dim calculoMes As New CalculoMes
        Dim listaCpfMatricula As New List(Of (cpf As String, matricula As String))

        Try
            Dim listaCpfFiltrados As List(Of String) = cpf.Where(Function(c) Not String.IsNullOrWhiteSpace(c)).Select(Function(c) $"'{c.Replace("'", "''")}'").ToList

            If listaCpfFiltrados.Count = 0 Then
                Return listaCpfMatricula
            End If

            Dim whereCpf As String = String.Join(",", listaCpfFiltrados)

            With (sql)
                .AppendLine("SELECT cpf_pes, MatFunc_CapRh FROM CapacitacaoRH")
                .AppendLine("INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
                .AppendLine($"WHERE Pessoas.cpf_pes IN ({whereCpf})")
            End With

            calculoMes.loadDefaultView(sql.ToString)

            If calculoMes.RowCount > 0 Then
                ' Reads RowCount rows by moving forward once per row, starting from the first row
                ' after loadDefaultView.
                For i As Integer = 0 To calculoMes.RowCount - 1
                    listaCpfMatricula.Add((CStr(calculoMes.GetColumn("cpf_pes")), CStr(calculoMes.GetColumn("MatFunc_CapRh"))))

                    calculoMes.MoveNext()
                Next
            End If

            Return listaCpfMatricula
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
