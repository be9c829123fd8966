' Manages employees' hour-bank entries during payroll, based on the union and company in their
' CapacitacaoRH record. It finds which union bank is in force for a month and reads a bank's
' rubric columns. It also turns a nonzero hour balance into one automatic compensation entry
' through GeraCompensacaoAutomatica. The payroll and termination handlers read the balance, choose
' a bank number, may insert that entry, and then return the month's summed hours from
' ObtenhaHorasACompensarDoFuncionario. The transfer and union-change handlers instead delete the
' month's existing compensation entries one at a time through ExcluirCapRHBancoHoras.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Folha
Imports Talledex.UAU.DAL
Partial Public Class GerBancoHoras
    ''' <summary>
    ''' Returns the Num_bhs of the union bank in force for mesFolha, or 0 if there is none. Example:
    ''' a bank starts in January with no end, and mesFolha is in March. The query loads that row,
    ''' its end date is null, and its Num_bhs is returned.
    ''' </summary>
    Public Function ObtenhaCodigoBancoDeHorasSindicatoVigente(ByVal numCapRH As Integer, ByVal mesFolha As Date, Optional verificandoEncerramento As Boolean = False) As Integer
        Try
            Dim sbSql As New Text.StringBuilder
            Dim repBancoHoraSindicato As New BancoHoraSindicato
            Dim codPesSindicato As Integer = 0, empresa As Integer = 0

            ' With numCapRH 0 or negative, the lookup is skipped, so union and company stay 0 and
            ' the query filters on those zeros.
            If numCapRH > 0 Then
                Using repCapacitacaoRh As New Repositorio.CapacitacaoRH
                    repCapacitacaoRh.LoadByPrimaryKey(numCapRH)
                    codPesSindicato = repCapacitacaoRh.CodPesSind_CapRh
                    empresa = repCapacitacaoRh.Empresa_CapRH
                End Using
            End If

            ' Only the bank of this union and company started last by mesFolha is checked, because
            ' of TOP 1 and the descending start date; a bank starting after mesFolha is not in force.
            Dim parametros As New System.Collections.Specialized.ListDictionary
            ' Only mesFolha goes in as a bound parameter, so the database compares it with
            ' DataInicio_bhs as a date. Union and company are formatted into the SQL text.
            parametros.Add(BancoHoraSindicato.Parameters.DataInicio_bhs, mesFolha)
            sbSql.AppendLine(String.Format("SELECT TOP 1 *
                                FROM BancoHoraSindicato
                               WHERE CodSind_bhs = {0}
                                 AND CodEmp_bhs = {1}
                                 AND DataInicio_bhs <= @DataInicio_bhs
                            ORDER BY DataInicio_bhs DESC", codPesSindicato, empresa))

            repBancoHoraSindicato.LoadFromSql(sbSql.ToString, parametros)

            ' EOF means this union and company have no bank starting on or before mesFolha.
            If repBancoHoraSindicato.DefaultView.EOF Then
                Return 0
            Else
                ' A null end date means the bank has no end.
                If repBancoHoraSindicato.IsColumnNull("DataTermino_bhs") Then
                    ' The query already keeps only rows starting on or before mesFolha, so this
                    ' test holds for any row it returns.
                    If mesFolha >= repBancoHoraSindicato.DataInicio_bhs Then
                        Return repBancoHoraSindicato.DefaultView.Fields.Item("Num_bhs").Value
                    End If
                ElseIf mesFolha >= repBancoHoraSindicato.DataInicio_bhs AndAlso mesFolha <= repBancoHoraSindicato.DataTermino_bhs Then
                    ' With verificandoEncerramento set, a bank whose end date falls in the month
                    ' of mesFolha counts as not in force and 0 is returned.
                    ' VerificaSeBancoHoraSindEncerraNoMes relies on this.
                    If verificandoEncerramento Then
                        ' Only year and month are compared. Example: a bank ends mid-March and
                        ' mesFolha is the first of March. That date lies inside the period and in
                        ' the same month, so 0 is returned here, while a call without the flag
                        ' gets the Num_bhs.
                        If mesFolha.Year = repBancoHoraSindicato.DataTermino_bhs.Year AndAlso mesFolha.Month = repBancoHoraSindicato.DataTermino_bhs.Month Then
                            'Se verificando encerramento nao retornar benco de horas
                            Return 0
                        End If
                    End If

                    'esta entre data de inicio e fim
                    Return repBancoHoraSindicato.DefaultView.Fields.Item("Num_bhs").Value
                End If
            End If
            ' Reached when the loaded bank's end date is before mesFolha, meaning the last bank
            ' started has already ended.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps a union bank key and a company to its BancoHoras code (CodBch_bhs). Only that column is
    ''' loaded, and 0 comes back when no row matches both values.
    ''' </summary>
    Private Function ObtenhaCodigoBHPorChaveDoSindicato(ByVal Num_bhs As Integer, ByVal empresa As Integer) As Integer
        Try
            Using repBancoHoraSindicato As New BancoHoraSindicato
                With repBancoHoraSindicato
                    .Query.AddResultColumn("CodBch_bhs")
                    .Where.Num_bhs.Value = Num_bhs
                    .Where.CodEmp_bhs.Value = empresa

                    ' The "AND" argument makes a row match only when it meets both Where
                    ' conditions.
                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        Return .CodBch_bhs
                    Else
                        Return 0
                    End If

                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Handles the employee's hours when a transfer is removed. The balance is read once, with
    ''' mesFolha passed as a string. If the origin union has no bank, or no bank overlaps the month,
    ''' a nonzero balance becomes a transfer compensation entry. In every other case the month's
    ''' status 3 and 4 entries are deleted, including when no bank overlaps but the balance is 0.
    ''' </summary>
    Public Sub GerenciaSaldoHoraNaExclusaoDaTransferencia(ByVal numCap As Integer,
                                       ByVal empresaOrigem As Integer,
                                       ByVal mesFolha As Date,
                                       ByVal codPesSindicato As Integer,
                                       ByVal usuario As String)
        Try

            Dim codBancoHoraSindicato As Integer
            Dim saldo As Object = ObtenhaSaldoDeHorasDoFuncionario(numCap, mesFolha.ToString)
            Dim criouCompensacao As Boolean = False
            Dim repCapRhBH As New CapRHBancoHoras
            Dim bncoHoras As New GerCapacitacao
            Dim repCapRh As New CapacitacaoRH
            Dim entidadeBancoHora As New Folha.BancoHoras.EntidadeBancoDeHora

            Dim repBancoHorasSindicato As New BancoHoraSindicato

            ' The bank number is taken before branching, but it is used only when a compensation
            ' entry is generated at the end.
            codBancoHoraSindicato = ObtenhaCodigoBancoDeHorasSindicato(codPesSindicato, empresaOrigem, 0)

            If (Not SindicatoEstaNoBancoDeHoras(codPesSindicato, empresaOrigem)) Then
                ' saldo is an Object, so with Option Strict Off this comparison with 0 is resolved
                ' at run time.
                If saldo <> 0 Then
                    criouCompensacao = True
                End If
            Else
                ' The range passed is the first and last day of mesFolha's month, formatted for
                ' the database. The operator is And, not AndAlso, so the balance test runs even
                ' after the query.
                If (ConsultaBancoHorasSindicaPorVigencia(0,
                                                         codPesSindicato,
                                                         empresaOrigem,
                                                         FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha).ToString, False),
                                                         FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFolha).ToString, False)).RowCount <= 0) And
                    saldo <> 0 Then

                    criouCompensacao = True
                Else
                    'Verifica se no mês corrente teve alguma compensação então devera estornar com 
                    'Saldo zerado não realizar "alguma compensação"
                    repCapRhBH = BuscaCompesacaoDoFuncionario(numCap, mesFolha, "3,4")
                    ' The loop walks every returned row and deletes one entry per row, identified
                    ' by its NumSeq_CapRhBH sequence.
                    Do Until repCapRhBH.DefaultView.EOF
                        With entidadeBancoHora
                            .Sequencia = repCapRhBH.NumSeq_CapRhBH
                            .NumCapRH = numCap
                            .MesFolha = mesFolha.ToString
                            .usuario = usuario
                            ' numCap and mesFolha are the same on every pass, so every deleted
                            ' entry gets the same bank code.
                            .CodBancoHora = ObtenhaCodigoBancoVigenteDoFuncionario(numCap, mesFolha)
                            ' The same entity is reused on each pass, so if no person row is
                            ' found, the code and name from the previous pass stay set.
                            repCapRh = bncoHoras.RetornaCodPessoaENomeFuncionario(numCap)
                            If repCapRh.RowCount > 0 Then
                                .CodFuncionario = repCapRh.GetColumn("Cod_pes")
                                .NomeFuncionario = repCapRh.GetColumn("Nome_pes")
                            End If
                        End With
                        ExcluirCapRHBancoHoras(entidadeBancoHora)
                        ' Without MoveNext the cursor never reaches EOF and the loop does not end.
                        repCapRhBH.MoveNext()
                    Loop
                End If
            End If
            If criouCompensacao Then
                ' The balance's sign decides whether GeraCompensacaoAutomatica records a debit or
                ' a credit. Its absolute value becomes the quantity.
                GeraCompensacaoAutomatica(CDbl(saldo), mesFolha, numCap, usuario, codBancoHoraSindicato, enStatusBanco.compensacaoTransferencia)
            End If
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns the BancoHoras code of union bank row codBhs when that row is in force on mesFolha,
    ''' or 0 otherwise. The date is formatted into the SQL text.
    ''' </summary>
    Public Function ObtenhaCodigoBancoDeHoras(ByVal mesFolha As Date, ByVal codBhs As Integer) As Integer
        Dim sbSql = New System.Text.StringBuilder
        Dim repBancoHoraSindicato As New BancoHoraSindicato
        Try

            With sbSql
                .AppendLine("    SELECT DISTINCT CodBch_bhs FROM BancoHoraSindicato")
                .AppendLine(String.Format("     WHERE Num_Bhs = {0} ", codBhs))
                ' The outer parentheses make the Num_Bhs filter apply to both period tests.
                ' BETWEEN gives no match when DataTermino_bhs is null, so the second test covers
                ' banks with no end.
                .AppendLine(String.Format("       AND (({0} BETWEEN DataInicio_bhs AND DataTermino_bhs)", FormatarDataBD(mesFolha, False)))
                .AppendLine(String.Format("       OR ({0} >= DataInicio_bhs AND DataTermino_bhs IS NULL)) ", FormatarDataBD(mesFolha, False)))
            End With

            repBancoHoraSindicato.loadDefaultView(sbSql.ToString)

            If repBancoHoraSindicato.RowCount > 0 Then

                ' DISTINCT can still return several codes, and only the first row's code is
                ' returned.
                Return repBancoHoraSindicato.DefaultView.Fields.Item("CodBch_bhs").Value

            Else

                Return 0

            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs the same deletion loop as the transfer handler's else branch, over a list the caller
    ''' supplies. It starts from that list's current position and leaves the cursor at EOF.
    ''' </summary>
    Public Sub GerenciaSaldodeHoraExclusaoMudancaSind(ByVal repCapRhBh As CapRHBancoHoras, ByVal mesFolha As Date, ByVal numCap As Integer, ByVal usuario As String)
        Dim bncoHoras As New GerCapacitacao
        Dim repCapRh As New CapacitacaoRH
        Dim entidadeBancoHora As New Folha.BancoHoras.EntidadeBancoDeHora
        Try
            Do Until repCapRhBh.DefaultView.EOF
                With entidadeBancoHora
                    .Sequencia = repCapRhBh.NumSeq_CapRhBH
                    .NumCapRH = numCap
                    .MesFolha = mesFolha.ToString
                    .usuario = usuario
                    ' This is the same value on every pass, looked up again for each row.
                    .CodBancoHora = ObtenhaCodigoBancoVigenteDoFuncionario(numCap, mesFolha)
                    repCapRh = bncoHoras.RetornaCodPessoaENomeFuncionario(numCap)
                    If repCapRh.RowCount > 0 Then
                        .CodFuncionario = repCapRh.GetColumn("Cod_pes")
                        .NomeFuncionario = repCapRh.GetColumn("Nome_pes")
                    End If
                End With
                ExcluirCapRHBancoHoras(entidadeBancoHora)
                repCapRhBh.MoveNext()
            Loop
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads the sequence and bank number of the employee's entries dated exactly dataFolha whose
    ''' status is in the comma-separated list, such as "3,4". Return leaves the Using block, so
    ''' Dispose runs on the object before the caller receives it.
    ''' </summary>
    Public Function BuscaCompesacaoDoFuncionario(ByVal numCapRhBH As Integer,
                                  ByVal dataFolha As Date,
                                  ByVal listaTipoCompensacao As String) As Repositorio.CapRHBancoHoras
        Try
            Using repCapRhBh As New CapRHBancoHoras

                With repCapRhBh
                    .Query.AddResultColumn(.ColumnNames.NumSeq_CapRhBH)
                    .Query.AddResultColumn(.ColumnNames.NumBhs_CapRhBH)
                    ' The IN operator takes the whole list string as its value, so the list must
                    ' be status codes separated by commas.
                    .Where.StatusBanco_CapRhBH.Operator = WhereParameter.Operand.IN
                    .Where.StatusBanco_CapRhBH.Value = listaTipoCompensacao
                    .Where.DataFolha_CapRhBH.Operator = WhereParameter.Operand.Equal
                    ' The test is equality on the full date value, so entries stored with any
                    ' other day of the month do not match.
                    .Where.DataFolha_CapRhBH.Value = dataFolha
                    .Where.NumCapRh_CapRhBH.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRh_CapRhBH.Value = numCapRhBH

                    .Query.Load("AND")

                    Return repCapRhBh

                End With

            End Using
        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns True when any closing row of a bank linked to the employee's union has a closing
    ''' month equal to mesFolha's month number. Only the month is compared, not the year. Example: a
    ''' mesFolha in June matches a closing row with month 6.
    ''' </summary>
    Public Function SeMesInclusoNoFechamentoBancoHoras(numCapRh As Integer, mesFolha As Date) As Boolean
        'Se a competência sendo gerada nao possui Banco de horas, verificar no fechamento de banco de Horas se consta o mês de geração
        'Se sim, devera apurar o saldo e efetivar o banco horas na compensacao.
        Try
            Dim sbSql = New Text.StringBuilder
            Dim repBancoHraFech As New BancoHoraFechamento
            Dim mesFechamento As Integer = 0
            mesFechamento = mesFolha.Month
            With sbSql
                .AppendLine("     SELECT BancoHoraFechamento.* FROM BancoHoraFechamento
                              INNER JOIN BancoHoras
                                      ON Codigo_bch = Numbh_bchf
                              INNER JOIN BancoHoraSindicato
                                      ON Codigo_bch = CodBch_bhs
                              INNER JOIN Sindicato
                                      ON CodSind_bhs = CodPes_Sind
                              INNER JOIN CapacitacaoRH
                                      ON CodPesSind_CapRh = CodPes_Sind ")
                ' The joins link CapacitacaoRH to banks only through the union, with no company
                ' condition, so banks of that union in any company are included.
                .AppendLine(String.Format(" WHERE Num_CapRH = {0} ", numCapRh))
            End With

            repBancoHraFech.loadDefaultView(sbSql.ToString)

            Do Until repBancoHraFech.DefaultView.EOF
                ' The loop stops at the first matching row. It returns False only after checking
                ' every row, including when there are no rows.
                If repBancoHraFech.MesFechamento_bchf = mesFechamento Then
                    Return True
                End If
                repBancoHraFech.MoveNext()
            Loop
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function VerificaSeBancoHoraSindEncerraNoMes(numCapRH As Integer, mesFolha As Date) As Boolean

        Try
            ' True when the bank ends in the month of mesFolha. It is also True when no bank is found,
            ' or when mesFolha falls outside the period of the bank started last by it.
            Return ObtenhaCodigoBancoDeHorasSindicatoVigente(numCapRH, mesFolha, True) = 0
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds one hour-bank entry from a decimal hour quantity and inserts it with
    ''' EfetivarLancamentoHorasBancoHorasFuncionario. The quantity is also converted to a string,
    ''' split at ':', and the first two parts are taken as whole hours and minutes.
    ''' </summary>
    Public Sub GeraCompensacaoAutomatica(ByVal quantidade As Double,
                                         ByVal mesFolha As Date,
                                         ByVal numCap As Integer,
                                         ByVal usuario As String,
                                         ByVal codBancoHorasSindicato As Integer,
                                         ByVal statusBanco As enStatusBanco)
        Try

            Dim entidade As New Folha.BancoHoras.EntidadeBancoDeHora
            Dim conversaoDatas As New ConversaoDatas
            Dim resultadoExecucao As New ResultadoExecucao
            Dim saldo = conversaoDatas.ConverterHorasDecimalParaString(quantidade).Split(":")

            With entidade
                ' The sequence is calculated from numCap before the insert, giving this entry its
                ' own NumSeq for the employee.
                .Sequencia = CalcularSequenciaCapRhBH(numCap)
                .NumCapRH = numCap
                ' The entry is dated on the first day of the month, which is the date
                ' ObtenhaHorasACompensarDoFuncionario filters on.
                .MesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha)
                ' A positive quantity is recorded as a debit, and zero or negative as a credit.
                ' The stored quantity is always the absolute value.
                .Tipo = IIf(quantidade > 0, enTipoLancamento.debito, enTipoLancamento.credito)
                .QuantidadeHoras = Math.Abs(quantidade)
                .NumBancoHoraSind = codBancoHorasSindicato
                .Status = statusBanco
                .usuario = usuario
                .DataLancamento = Now
                ' Int keeps the whole number of each part. Hours and minutes are stored separately
                ' from the decimal QuantidadeHoras.
                .HorasLanc = Int(saldo(0))
                .MinutosLanc = Int(saldo(1))
            End With


            EfetivarLancamentoHorasBancoHorasFuncionario(entidade, enmTipoAcaoLancamentoBancoHoras.inserir)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns the bank number of the employee's entry with the highest sequence dated exactly
    ''' mesFolha, or 0 if there is no such entry.
    ''' </summary>
    Public Function ObtenhaCodigoBhsPelaUltimaCompensacao(numCapRH As Integer, mesFolha As Date) As Integer
        Dim repCapRhBh As New CapRHBancoHoras
        Dim sbSql = New Text.StringBuilder
        Try

            With sbSql
                .AppendLine("  SELECT TOP 1 NumBhs_CapRhBh ")
                .AppendLine("    FROM CapRhBancoHoras ")
                .AppendLine(String.Format("  WHERE NumCapRh_CapRhBh = {0} ", numCapRH))
                .AppendLine(String.Format("    AND DataFolha_CapRhBH = {0} ", FormatarDataBD(mesFolha, False)))
                .AppendLine("   ORDER BY NumSeq_CapRhBh DESC ")
            End With
            repCapRhBh.loadDefaultView(sbSql.ToString)
            If (Not repCapRhBh.DefaultView.EOF) Then
                Return repCapRhBh.NumBhs_CapRhBH
            End If
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs during payroll calculation. A nonzero Double converts to True in If saldo, so a
    ''' compensation is considered for any nonzero balance. The return type is Integer, so the
    ''' Double sum is rounded to even on conversion: 7.5 becomes 8 and 6.5 becomes 6.
    ''' </summary>
    Public Function GerenciaBancoHorasCalculoFolha(numCapRh As Integer, empresa As Integer, mesFolha As Date, codPesSind As Integer, usuario As String) As Integer
        Dim repBancoHoraSindicato As New BancoHoraSindicato
        Dim repCapRhBancoHoras As New CapRHBancoHoras
        Dim bancoHorasNaFolha As Integer = 0
        Dim mesIncluiInclusoNoFechamentoBH As Boolean
        Try
            Dim saldo As Double = ObtenhaSaldoDeHorasDoFuncionario(numCapRh, mesFolha)
            If saldo Then
                ' This call leaves the close-check flag unset, so a bank ending this month still
                ' yields its number. VerificaSeBancoHoraSindEncerraNoMes reports True for that
                ' month, and the entry carries the ending bank's number.
                bancoHorasNaFolha = ObtenhaCodigoBancoDeHorasSindicatoVigente(numCapRh, mesFolha)

                'Verificar se o funcionario mes folha esta com um banco de horas vigente e seu saldo não é zero ou mes folha esta no Fechamento periodico
                If (ConsultaBancoHorasSindicaPorVigencia(0, codPesSind,
                                                         empresa,
                                                         FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha).ToString, False),
                                                         FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFolha).ToString, False)).RowCount > 0) Then

                    ' Both checks run before the If, so the Or there evaluates values that are
                    ' already computed.
                    Dim seBancoHorasSindEncerra = VerificaSeBancoHoraSindEncerraNoMes(numCapRh, mesFolha)
                    mesIncluiInclusoNoFechamentoBH = SeMesInclusoNoFechamentoBancoHoras(numCapRh, mesFolha)

                    If mesIncluiInclusoNoFechamentoBH Or seBancoHorasSindEncerra Then

                        'haverá compensação automática. 
                        GeraCompensacaoAutomatica(saldo, mesFolha, numCapRh, usuario, bancoHorasNaFolha, enStatusBanco.compensacaoAutomatica)
                    End If

                End If
            End If
            ' The month's hours are returned whether or not a compensation was generated above.
            Return ObtenhaHorasACompensarDoFuncionario(numCapRh, mesFolha)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sums the whole hours of the employee's entries dated on the first of mesFolha's month whose
    ''' status is not 0. Minutes are not added. Example: entries of 2h30 and 1h45 give 3.
    ''' </summary>
    Private Function ObtenhaHorasACompensarDoFuncionario(numCapRh As Integer, mesFolha As Date) As Double
        Try
            Dim repCapRhBancoHoras As New CapRHBancoHoras
            Dim sbSql = New Text.StringBuilder
            Dim horasLanc As Double = 0

            With sbSql
                .AppendLine(" SELECT SUM (HorasLanc_CapRhBH) AS HorasLanc_CapRhBH  ")
                .AppendLine("   FROM CapRHBancoHoras ")
                .AppendLine(String.Format(" WHERE NumCapRh_CapRhBH = {0} ", numCapRh))
                .AppendLine("    AND StatusBanco_CapRhBH <> 0 ")
                .AppendLine(String.Format("   AND DataFolha_CapRhBH = {0} ", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False)))

            End With

            repCapRhBancoHoras.loadDefaultView(sbSql.ToString)

            ' SUM returns one row even when nothing matches, with a null value, so the null check
            ' is what makes the result 0 in that case.
            If repCapRhBancoHoras.RowCount > 0 AndAlso Not repCapRhBancoHoras.IsColumnNull("HorasLanc_CapRhBH") Then
                horasLanc = repCapRhBancoHoras.GetColumn("HorasLanc_CapRhBH")
            End If

            Return horasLanc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Walks the BancoHoras rows linked to the employee's union and company. It returns the first
    ''' code whose validity contains mesFolha, where a null end means no end, or 0 if none does. The
    ''' query has no ORDER BY, so when several rows match, the one returned depends on the
    ''' database's row order.
    ''' </summary>
    Public Function ObtenhaCodigoBancoVigenteDoFuncionario(numCapRH As Integer, mesFolha As Date) As Integer
        Dim sbSql As New Text.StringBuilder
        Dim repBancoHoras As New Repositorio.BancoHoras
        Try
            With sbSql
                .AppendLine(" SELECT DISTINCT CodBch_bhs,InicioVigencia_bch , TerminoVigencia_bch
                                    FROM BancoHoras
                              INNER JOIN BancoHoraSindicato
                                      ON Codigo_bch = CodBch_bhs
                              INNER JOIN Sindicato
                                      ON CodSind_bhs = CodPes_Sind
                              INNER JOIN CapacitacaoRH
                                      ON CodPesSind_CapRh = CodPes_Sind
                                     AND CodEmp_bhs = Empresa_CapRH")

                .AppendLine(String.Format("     WHERE Num_caprh = {0} ", numCapRH))
            End With

            repBancoHoras.loadDefaultView(sbSql.ToString)

            Do Until repBancoHoras.DefaultView.EOF = True
                If repBancoHoras.IsColumnNull("TerminoVigencia_bch") Then
                    If mesFolha >= repBancoHoras.InicioVigencia_bch Then
                        Return CInt(repBancoHoras.DefaultView.Fields.Item("CodBch_bhs").Value)
                    End If
                ElseIf mesFolha >= repBancoHoras.InicioVigencia_bch AndAlso mesFolha <= repBancoHoras.TerminoVigencia_bch Then
                    Return CInt(repBancoHoras.DefaultView.Fields.Item("CodBch_bhs").Value)
                End If
                repBancoHoras.MoveNext()
            Loop

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the payment rubric column for credit or the discount rubric column for debit. A
    ''' nonzero saldo overrides the credito flag. Example: saldo -3 with credito True reads
    ''' ProvDescDesconto_bch, and saldo 0 follows the flag.
    ''' </summary>
    Public Function ObtenhaRubricasUsadasNoBancoHoras(numBancoHoras As Integer, Optional credito As Boolean = True, Optional saldo As Double = 0) As Integer
        Dim sbSql As New Text.StringBuilder
        Dim repBancoHoras As New Repositorio.BancoHoras
        Dim colunaValorDaRubrica As String = ""
        Try
            With sbSql
                .AppendLine(" SELECT Codigo_bch,ProvDescSaldoInfo_bch,ProvDescDebitoInfo_bch,ProvDescPagto_bch,ProvDescDesconto_bch ")
                .AppendLine("   FROM BancoHoras ")
                .AppendLine(String.Format(" WHERE Codigo_bch = {0} ", numBancoHoras))
            End With

            repBancoHoras.loadDefaultView(sbSql.ToString)
            Dim boolCredito As Boolean
            If saldo = 0 Then
                boolCredito = credito
            Else
                boolCredito = CBool(IIf(saldo > 0, True, False))
            End If

            ' The two tests are complementary, so exactly one column name is chosen before it is
            ' read.
            If boolCredito Then
                colunaValorDaRubrica = "ProvDescPagto_bch"
            End If
            If Not boolCredito Then
                colunaValorDaRubrica = "ProvDescDesconto_bch"
            End If

            Return repBancoHoras.GetColumn(colunaValorDaRubrica)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs on employment termination. Unlike the payroll handler, it does not check which bank is
    ''' in force. Any nonzero balance becomes an automatic compensation, with the bank number taken
    ''' from the union and company. It then returns the month's summed hours as a Double.
    ''' </summary>
    Public Function GerenciaBancoHorasRescisao(numCapRh As Integer, empresa As Integer, mesFolha As Date, codPesSind As Integer, usuario As String) As Double
        Dim bancoHorasNaFolha As Integer = 0
        Dim repBancoHoraSindicato As New BancoHoraSindicato
        Dim saldo As Double = 0
        Try
            saldo = ObtenhaSaldoDeHorasDoFuncionario(numCapRh, "")

            If saldo Then
                ' The bank number comes from the union and company lookup with 0 as its third
                ' argument, the same call the transfer handler uses.
                bancoHorasNaFolha = ObtenhaCodigoBancoDeHorasSindicato(codPesSind, empresa, 0)
                'haverá compensação automática. 
                GeraCompensacaoAutomatica(saldo, mesFolha, numCapRh, usuario, bancoHorasNaFolha, enStatusBanco.compensacaoAutomatica)
            End If
            Return ObtenhaHorasACompensarDoFuncionario(numCapRh, mesFolha)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
