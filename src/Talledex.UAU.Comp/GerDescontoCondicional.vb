' Lists receivable installments that have, or lack, a conditional discount, computes the discount
' amount and its limit date, checks a discount's parameters, and saves or deletes discount
' records. The two listing methods build raw SQL with a StringBuilder and run it through a
' repository's ExecuteSql, which returns a Recordset. The existence and boleto lookups instead use
' the repository query builder with typed WHERE parameters and read its DefaultView. Saving first
' calls ExisteDescontoCondicionalParaParcela and then either inserts through the repository or
' runs the UPDATE text from RetornaUpdateDescontoCondicional. Apart from the disposal flag,
' instances keep no state, because each method creates its own repository and helper objects.
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public methods of this class to COM callers as well as to .NET code.
''' </summary>
<ComClass()>
Public Class GerDescontoCondicional
    Implements IDisposable
    ''' <summary>
    ''' Codes for the tipoDesconto argument of CalcularValorDoDescontoCondicional: 0 means a
    ''' percentage of the installment and 1 means a fixed amount.
    ''' </summary>
    Private Const Percentual As Short = 0
    Private Const Valor As Short = 1

    ''' <summary>
    ''' Codes for referenciaDataLimite in GerarDataLimite, which tests only QuantidadeDeDias, so any
    ''' other value, DiaDoMes included, takes the day-of-month branch.
    ''' </summary>
    Private Const QuantidadeDeDias As Short = 0
    Private Const DiaDoMes As Short = 1


    ''' <summary>
    ''' Set by Dispose(Boolean) so that repeated Dispose calls do nothing after the first.
    ''' </summary>
    Private disposedValue As Boolean
    ''' <summary>
    ''' Returns the installments that already have a DescontoCondicionalVinculado row, with the
    ''' discount's type, value and limit-date settings, optionally narrowed by installment type,
    ''' due-date range, correction window and bank-account visibility.
    ''' </summary>
    Public Function BuscarParcelasComDescontoCondicional(empresasObrasSelecionadas As String, dataInicio As String, dataFim As String, tipoParcela As String, dataBase As String, parcelasAposViradaCorrecao As Boolean, mesesAposVirada As Integer, visualizaParcela As Boolean, usuarioLogado As String) As UAUADODB.Recordset
        Dim sql As New Text.StringBuilder
        Dim condicao As String
        Dim desconto As New DescontoCondicionalVinculado
        Dim gerPermissoes As New GerPermissoes

        Try
            condicao = String.Empty

            With sql
                ' The joined tables can produce repeated rows for one installment, and DISTINCT
                ' collapses them to one row per installment and discount.
                .Append("SELECT DISTINCT Empresa_dcv, Obra_dcv, NumVend_dcv, Tipo_dcv, NumParc_dcv, ")
                .Append("NumParcGer_dcv, Valor_prc, Data_prc, TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv, UsrCad_dcv, DataCad_dcv ")
                .Append("FROM DescontoCondicionalVinculado ")
                .Append("INNER JOIN ContasReceber ")
                .Append("    ON Empresa_dcv = Empresa_prc ")
                .Append("    AND Obra_dcv = Obra_prc ")
                .Append("    AND NumVend_dcv = NumVend_prc ")
                .Append("    AND Tipo_dcv = Tipo_prc ")
                .Append("    AND NumParc_dcv = NumParc_prc ")
                .Append("    AND NumParcGer_dcv = NumParcGer_prc ")

                ' The derived Vendas table is joined only when both the flag and dataBase are set,
                ' and the filter at the later Data_prc BETWEEN uses its columns under exactly the
                ' same test.
                If parcelasAposViradaCorrecao = True AndAlso String.IsNullOrEmpty(dataBase) = False Then

                    sql.AppendLine("INNER JOIN ")
                    sql.AppendLine("(SELECT Empresa_ven, Obra_Ven, Num_Ven,  ")
                    ' DataInicial moves DataBaseResiduo_Ven into the year of dataBase while
                    ' keeping its month and day: DateAdd(year, Y - 1900, 0) is January 1 of year
                    ' Y, DateDiff counts the whole years from the sale's base date to it, and
                    ' adding that count back shifts the base date into year Y.
                    sql.AppendLine("DateAdd(year, DateDiff(year, DataBaseResiduo_Ven, DateAdd(year, " & CDate(dataBase).Year & " - 1900, 0)), DataBaseResiduo_Ven)  AS DataInicial, ")
                    ' DataFinal is DataInicial plus mesesAposVirada months; with a base in month 5
                    ' and mesesAposVirada 3, the window runs from month 5 to month 8 of the
                    ' dataBase year.
                    sql.AppendLine("Dateadd(month, " & mesesAposVirada & ", DateAdd(year, DateDiff(year, DataBaseResiduo_Ven, DateAdd(year, " & CDate(dataBase).Year & " - 1900, 0)), DataBaseResiduo_Ven)) AS DataFinal")
                    sql.AppendLine("FROM Vendas) AS Vendas ")
                    sql.AppendLine("   ON Vendas.Empresa_ven = ContasReceber.Empresa_prc ")
                    sql.AppendLine("   AND Vendas.Obra_Ven = ContasReceber.Obra_Prc AND ")
                    sql.AppendLine("   Vendas.Num_Ven = ContasReceber.NumVend_prc ")

                End If

                ' These LEFT JOINs reach CCorrente from the installment's ParametroCobranca, so
                ' that the permission clause added later can refer to the CCorrente columns.
                If visualizaParcela Then
                    .Append("LEFT JOIN ParametroCobranca ")
                    .Append("   ON ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc ")
                    .Append("   AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
                    .Append("LEFT JOIN Bancos ")
                    .Append("   ON Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    .Append("LEFT JOIN CCorrente ")

                    .Append("   ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
                    .Append("   AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    .Append("   AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
                End If
            End With

            With sql
                ' Each optional filter puts " AND " in front of itself only when condicao already
                ' holds text, so the filters combine in any mix without a leading or doubled
                ' connective.
                If Not String.IsNullOrEmpty(tipoParcela) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If
                    condicao &= " (Tipo_prc = '" & Replace(tipoParcela, "'", "''") & "')"
                End If

                ' And evaluates both sides. The range filter is added only when both dates are
                ' given, and a single date on its own adds no date filter.
                If Not String.IsNullOrEmpty(dataInicio) And Not String.IsNullOrEmpty(dataFim) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If
                    ' The dates go in as quoted string literals, so SQL Server interprets their
                    ' format. Embedded quotes are doubled.
                    condicao &= " Data_prc BETWEEN '" & Replace(dataInicio, "'", "''") & "' AND '" & Replace(dataFim, "'", "''") & "' "
                End If

                If parcelasAposViradaCorrecao = True AndAlso Not String.IsNullOrEmpty(dataBase) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If

                    ' This filter keeps only installments due inside the per-sale window computed
                    ' in the derived Vendas table.
                    condicao &= " Data_prc BETWEEN Vendas.DataInicial AND Vendas.DataFinal "
                End If


                If visualizaParcela Then
                    Dim clausulaWherePermissao As String

                    If Not String.IsNullOrEmpty(condicao) Then
                        ' The two calls differ only in the next-to-last Boolean, which is True
                        ' when earlier conditions exist and False otherwise. The returned text is
                        ' appended without any connective added here.
                        clausulaWherePermissao = gerPermissoes.PermissaoBancoContaUsuario(usuarioLogado, "CCorrente", "Empresa_banco", "Numero_banco", "Conta_banco", True, True)
                        condicao &= clausulaWherePermissao & " "
                    Else
                        clausulaWherePermissao = gerPermissoes.PermissaoBancoContaUsuario(usuarioLogado, "CCorrente", "Empresa_banco", "Numero_banco", "Conta_banco", False, True)
                        condicao = clausulaWherePermissao
                    End If
                End If



                ' empresasObrasSelecionadas is inserted verbatim as a parenthesized predicate, so
                ' the caller must pass a valid SQL boolean expression over the selected columns.
                If Not String.IsNullOrEmpty(condicao) Then
                    condicao += " AND "
                End If
                condicao &= " (" & empresasObrasSelecionadas & ")"

                ' After the company/project predicate has been appended, condicao is never empty,
                ' so in practice the WHERE clause is always written.
                If Not String.IsNullOrEmpty(condicao) Then
                    sql.Append(" WHERE " & condicao)
                End If
            End With

            ' The finished SQL text runs through the repository, and its Recordset is returned
            ' unchanged.
            Return desconto.ExecuteSql(sql.ToString)
        Catch ex As Exception
            ' A bare Throw re-raises the original exception with its stack trace intact. The Try
            ' blocks in this class add no handling of their own.
            Throw
        End Try

    End Function

    'Comportamento destinado a buscar parcelas que não tem Desconto Condicional e que tenham Valor de Desconto
    Public Function BuscarParcelasAReceber(empresasObrasSelecionadas As String, dataInicio As String, dataFim As String, tipoParcela As String, dataBase As String, parcelasAposViradaCorrecao As Boolean, mesesAposVirada As Integer, visualizaParcela As Boolean, usuarioLogado As String) As UAUADODB.Recordset
        Dim parcelas As New ContasReceber
        Dim sql As New Text.StringBuilder
        Dim gerPermissoes As New GerPermissoes

        Try
            Dim condicao As String = String.Empty

            With sql
                ' The LEFT JOIN to DescontoCondicionalVinculado, together with the IS NULL tests
                ' on every one of its key columns in the WHERE clause, keeps only the installments
                ' that have no conditional discount row.
                .Append("SELECT DISTINCT Empresa_prc, Obra_prc, NumVend_prc, Tipo_prc, NumParc_prc, NumParcGer_prc, Valor_prc, Data_prc ")
                .Append("FROM ContasReceber ")
                .Append("LEFT JOIN DescontoCondicionalVinculado ")
                .Append("   ON Empresa_prc = Empresa_dcv ")
                .Append("   AND Obra_Prc = Obra_dcv ")
                .Append("   AND Tipo_Prc = Tipo_dcv ")
                .Append("   AND NumVend_prc = NumVend_dcv ")
                .Append("   AND NumParc_Prc = NumParc_dcv ")
                .Append("   AND NumParcGer_Prc = NumParcGer_dcv ")

                If parcelasAposViradaCorrecao = True AndAlso String.IsNullOrEmpty(dataBase) = False Then

                    sql.AppendLine("INNER JOIN ")
                    sql.AppendLine("(SELECT Empresa_ven, Obra_Ven, Num_Ven,  ")
                    sql.AppendLine("DateAdd(year, DateDiff(year, DataBaseResiduo_Ven, DateAdd(year, " & CDate(dataBase).Year & " - 1900, 0)), DataBaseResiduo_Ven)  AS DataInicial, ")
                    sql.AppendLine("Dateadd(month, " & mesesAposVirada & ", DateAdd(year, DateDiff(year, DataBaseResiduo_Ven, DateAdd(year, " & CDate(dataBase).Year & " - 1900, 0)), DataBaseResiduo_Ven)) AS DataFinal")
                    sql.AppendLine("FROM Vendas) AS Vendas ")
                    sql.AppendLine("   ON Vendas.Empresa_ven = ContasReceber.Empresa_prc ")
                    sql.AppendLine("   AND Vendas.Obra_Ven = ContasReceber.Obra_Prc AND ")
                    sql.AppendLine("   Vendas.Num_Ven = ContasReceber.NumVend_prc ")

                End If

                If visualizaParcela Then
                    .Append("LEFT JOIN ParametroCobranca ")
                    .Append("   ON ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc ")
                    .Append("   AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
                    .Append("LEFT JOIN Bancos ")
                    .Append("   ON Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    .Append("LEFT JOIN CCorrente ")

                    .Append("   ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
                    .Append("   AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    .Append("   AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
                    ' BancoContaUsuarios is joined only for the logged-in user, and the
                    ' quote-doubled name is embedded in the ON clause, so any other user's rows
                    ' never match.
                    .Append("LEFT JOIN BancoContaUsuarios ")
                    .Append("   ON  BancoContaUsuarios.Empresa_BcoCont = CCorrente.Empresa_banco  ")
                    .Append("   AND BancoContaUsuarios.Conta_BcoCont = CCorrente.Conta_banco ")
                    .Append("   AND BancoContaUsuarios.Banco_BcoCont = CCorrente.Numero_banco ")
                    .Append("   AND BancoContaUsuarios.Usuario_BcoCont = '" & Replace(usuarioLogado, "'", "''") & "' ")
                End If


            End With

            With sql


                If Not String.IsNullOrEmpty(tipoParcela) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If
                    condicao &= "(Tipo_prc = '" & Replace(tipoParcela, "'", "''") & "')"
                End If

                If Not String.IsNullOrEmpty(dataInicio) And Not String.IsNullOrEmpty(dataFim) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If
                    condicao &= " Data_prc BETWEEN '" & Replace(dataInicio, "'", "''") & "' AND '" & Replace(dataFim, "'", "''") & "' "
                End If


                If parcelasAposViradaCorrecao AndAlso Not String.IsNullOrEmpty(dataBase) Then
                    If Not String.IsNullOrEmpty(condicao) Then
                        condicao += " AND "
                    End If

                    condicao &= " Data_prc BETWEEN Vendas.DataInicial AND Vendas.DataFinal "

                End If


                ' WHERE is always written here. When no optional filter applies, it starts
                ' directly with the Empresa_dcv IS NULL test.
                .Append(" WHERE ")
                If String.IsNullOrEmpty(condicao) Then
                    .Append("    Empresa_dcv IS NULL ")
                Else
                    .Append(condicao & "    AND Empresa_dcv IS NULL ")
                End If
                ' As in the previous method, the caller's company/project expression is spliced in
                ' raw.
                .Append(" AND (" & empresasObrasSelecionadas & ")")
                ' These IS NULL checks complete the anti-join, so an installment with a partially
                ' matching discount row still drops out.
                .Append("    AND Obra_dcv Is NULL ")
                .Append("    AND Tipo_dcv Is NULL ")

                .Append("    AND NumVend_dcv Is NULL ")
                .Append("    AND NumParc_dcv Is NULL ")
                .Append("    AND NumParcGer_dcv Is NULL ")
                ' Only installments that carry a CapDescontoCondicional_prc value are returned,
                ' which makes them candidates for a new discount.
                .Append("    AND CapDescontoCondicional_prc IS NOT NULL ")
                If visualizaParcela Then
                    ' When bank visibility is requested, this keeps only rows with no
                    ' BancoContaUsuarios match for the logged-in user.
                    .Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                End If

            End With

            Return parcelas.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Percentual treats valorDesconto as a percentage of valorCorrigidoParcela: 5 on 1000 gives
    ''' 50. Valor keeps the fixed amount: 200 on 1000 stays 200. Any other tipoDesconto returns
    ''' valorDesconto as passed in.
    ''' </summary>
    Public Function CalcularValorDoDescontoCondicional(tipoDesconto As Short, valorDesconto As Double, valorCorrigidoParcela As Double) As Double
        Try
            If tipoDesconto = Percentual Then
                valorDesconto = valorCorrigidoParcela * (valorDesconto / 100)
            ElseIf tipoDesconto = Valor Then
                ' A fixed discount equal to or above the corrected installment value becomes zero:
                ' 200 against an installment of 150 returns 0.
                If valorCorrigidoParcela <= valorDesconto Then
                    valorDesconto = 0
                End If
            End If

            ' Every branch passes its value through ArredN with 2 before returning.
            Return ArredN(valorDesconto, 2)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the discount limit date either by counting days back from the original due date or
    ''' by choosing a day within the due month. It can then move that date to a business day, and it
    ''' returns the Date converted to String.
    ''' </summary>
    Public Function GerarDataLimite(referenciaDataLimite As Short, diaReferencia As Short, dataVencimentoOriginal As Date, empresa As Short, obra As String, NaoConsiderarDiaNaoUtil As Boolean) As String
        Dim diasDoMes As Short
        Dim dataLimite As Date
        Dim novaDataNaoUtil As Date
        Dim gerTipoVencimento As New GerTipoVencimento
        Try

            If referenciaDataLimite = QuantidadeDeDias Then
                ' Counting mode subtracts diaReferencia days: a due date on day 15 with
                ' diaReferencia 3 gives day 12, and the result may fall in the previous month.
                dataLimite = DateAdd(DateInterval.Day, diaReferencia * -1, dataVencimentoOriginal)

                If NaoConsiderarDiaNaoUtil Then
                    ' The holiday rule comes from the company and project, and RetornaDataUtil
                    ' uses it to produce a business-day candidate for the limit date.
                    Dim tipoVencimento As Byte = gerTipoVencimento.RetornarTipoValidaFeriado(empresa, obra)

                    novaDataNaoUtil = gerTipoVencimento.RetornaDataUtil(dataLimite, tipoVencimento, empresa, obra, 0)

                    ' The business-day candidate replaces the limit date only when it stays in the
                    ' same month and year. Otherwise the unadjusted date is kept.
                    If dataLimite.Month.Equals(novaDataNaoUtil.Month) Then
                        If dataLimite.Year.Equals(novaDataNaoUtil.Year) Then
                            dataLimite = novaDataNaoUtil
                        End If
                    End If
                End If


            Else
                ' diaReferencia is first capped at the value QuantosDiasTemOMes returns for the
                ' due month, so a day of 31 cannot build an invalid date in a shorter month.
                diasDoMes = QuantosDiasTemOMes(dataVencimentoOriginal)
                If diaReferencia > diasDoMes Then
                    diaReferencia = diasDoMes
                End If

                ' The limit can never come after the due date. For a due date on day 15,
                ' diaReferencia 20 yields day 15 and diaReferencia 10 yields day 10.
                If diaReferencia > dataVencimentoOriginal.Day Then
                    dataLimite = New Date(dataVencimentoOriginal.Year, dataVencimentoOriginal.Month, dataVencimentoOriginal.Day)
                Else
                    dataLimite = New Date(dataVencimentoOriginal.Year, dataVencimentoOriginal.Month, diaReferencia)
                End If

                If NaoConsiderarDiaNaoUtil Then
                    Dim tipoVencimento As Byte = gerTipoVencimento.RetornarTipoValidaFeriado(empresa, obra)
                    novaDataNaoUtil = gerTipoVencimento.RetornaDataUtil(dataLimite, tipoVencimento, empresa, obra, 0)

                    If dataLimite.Month.Equals(novaDataNaoUtil.Month) Then
                        If dataLimite.Year.Equals(novaDataNaoUtil.Year) Then
                            dataLimite = novaDataNaoUtil
                        End If
                    End If
                End If
            End If

            Return dataLimite
        Catch ex As Exception
            Throw
        End Try


    End Function


    'Validação entre data de vencimento da parcela, data de referência e data de pagamento via Boleto.
    Public Function ValidaParametrosDoDesconto(DataDeReferenciaLimite As Date, DataVencimentoParcela As Date, DataVencimentoBoleto As Date, ValorDesconto As Double, NaoConsiderarDiaNaoUtil As Boolean) As Boolean
        Try
            ' Rebuilding today from Year, Month and Day drops the time of day, so a limit date of
            ' today still passes the next check.
            Dim dataHoje = New Date(Now.Year, Now.Month, Now.Day)
            If NaoConsiderarDiaNaoUtil Then

                ' When business-day adjustment applies, the limit may fall after the installment's
                ' due date. It still needs a positive discount, a date no later than the boleto
                ' due date, and a date no earlier than today.
                Return Not (ValorDesconto <= 0 Or
                    Date.Compare(DataDeReferenciaLimite, DataVencimentoBoleto) > 0 Or
                    Date.Compare(DataDeReferenciaLimite, dataHoje) < 0)
            End If

            ' Without business-day adjustment, the same checks apply plus one more: the limit date
            ' must not come after the installment's due date. A single failed check returns False.
            Return Not (Date.Compare(DataDeReferenciaLimite, DataVencimentoParcela) > 0 Or
                   ValorDesconto <= 0 Or
                   Date.Compare(DataDeReferenciaLimite, DataVencimentoBoleto) > 0 Or
                   Date.Compare(DataDeReferenciaLimite, dataHoje) < 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert keyed by company, project, sale, installment type, installment number and general
    ''' installment number. A missing row is inserted, and an existing one has its discount settings
    ''' overwritten.
    ''' </summary>
    Public Sub GravarDescontoCondicional(descontoCondicionalInfo As DescontoCondicionalVinculadoInfo)
        Dim descontoCondicionalRep As New DescontoCondicionalVinculado


        Try
            If ExisteDescontoCondicionalParaParcela(descontoCondicionalInfo.Empresa_dcv, descontoCondicionalInfo.Obra_dcv, descontoCondicionalInfo.NumVend_dcv,
                                                    descontoCondicionalInfo.Tipo_dcv, descontoCondicionalInfo.NumParc_dcv, descontoCondicionalInfo.NumParcGer_dcv) = False Then

                descontoCondicionalRep.Insert(descontoCondicionalInfo)
            Else
                AtualizarDescontoCondicional(descontoCondicionalInfo)

            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Runs the UPDATE text built by RetornaUpdateDescontoCondicional through a new repository
    ''' instance.
    ''' </summary>
    Private Sub AtualizarDescontoCondicional(descontoCondicionalInfo As DescontoCondicionalVinculadoInfo)
        Dim desconto As New DescontoCondicionalVinculado

        Try

            desconto.ExecuteSql(RetornaUpdateDescontoCondicional(descontoCondicionalInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the UPDATE that overwrites the type, value, limit reference and day of one discount
    ''' row, matched on its six key columns.
    ''' </summary>
    Public Function RetornaUpdateDescontoCondicional(descontoCondicionalInfo As DescontoCondicionalVinculadoInfo) As String
        Dim sql As New Text.StringBuilder

        Try
            With sql
                .Append("UPDATE DescontoCondicionalVinculado Set ")
                .Append("     TipoValor_dcv                = " & descontoCondicionalInfo.TipoValor_dcv.ToString)
                ' "F" with the invariant culture always writes a dot as the decimal separator
                ' whatever the machine culture is, so SQL reads 12.5 as 12.50 and not as two
                ' values.
                .Append("   , Valor_dcv                    = " & descontoCondicionalInfo.Valor_dcv.ToString("F", System.Globalization.CultureInfo.InvariantCulture))
                .Append("   , ReferenciaDataLimite_dcv     = " & descontoCondicionalInfo.ReferenciaDataLimite_dcv.ToString)
                .Append("   , Dia_dcv                      = " & descontoCondicionalInfo.Dia_dcv.ToString)
                .Append(" WHERE")
                ' The text fields Obra_dcv and Tipo_dcv are quoted with their embedded quotes
                ' doubled, and the numeric keys are written unquoted.
                .Append("   Empresa_dcv = " & descontoCondicionalInfo.Empresa_dcv.ToString)
                .Append("   And Obra_dcv = '" & Replace(descontoCondicionalInfo.Obra_dcv.ToString, "'", "''") & "'")
                .Append("   AND NumVend_dcv = " & descontoCondicionalInfo.NumVend_dcv.ToString)
                .Append("   AND NumParc_dcv = " & descontoCondicionalInfo.NumParc_dcv.ToString)
                .Append("   AND NumParcGer_dcv = " & descontoCondicionalInfo.NumParcGer_dcv.ToString)
                .Append("   AND Tipo_dcv = '" & Replace(descontoCondicionalInfo.Tipo_dcv.ToString, "'", "''") & "'")
            End With


            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inner-joins the installment to DescontoCondicionalVinculado on all six keys and filters with
    ''' typed parameters. Any returned row means a discount exists.
    ''' </summary>
    Public Function ExisteDescontoCondicionalParaParcela(empresa As Short, obra As String, numeroVenda As Integer,
                                                                tipoParcela As String, numeroparcela As Integer, numeroParcelaGeral As Integer) As Boolean
        Dim parcelas As New ContasReceber
        Try

            With parcelas

                .Joins.Add("DescontoCondicionalVinculado", JoinType:=JoinParameter.enumJoinType.Inner)
                .Joins("DescontoCondicionalVinculado").Empresa_prc.JoinColumn = "Empresa_dcv"
                .Joins("DescontoCondicionalVinculado").Obra_Prc.JoinColumn = "Obra_dcv"
                .Joins("DescontoCondicionalVinculado").NumVend_prc.JoinColumn = "NumVend_dcv"
                .Joins("DescontoCondicionalVinculado").Tipo_Prc.JoinColumn = "Tipo_dcv"
                .Joins("DescontoCondicionalVinculado").NumParc_Prc.JoinColumn = "NumParc_dcv"
                .Joins("DescontoCondicionalVinculado").NumParcGer_Prc.JoinColumn = "NumParcGer_dcv"

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Empresa_prc", SqlDbType.SmallInt, WhereParameter.Operand.Igual, empresa)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Obra_Prc", SqlDbType.VarChar, WhereParameter.Operand.Igual, obra)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumVend_prc", SqlDbType.Int, WhereParameter.Operand.Igual, numeroVenda)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_Prc", SqlDbType.VarChar, WhereParameter.Operand.Igual, tipoParcela)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumParc_Prc", SqlDbType.Int, WhereParameter.Operand.Igual, numeroparcela)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumParcGer_Prc", SqlDbType.Int, WhereParameter.Operand.Igual, numeroParcelaGeral)
                ' Load("AND") runs the query with its parameters joined by AND, and the result is
                ' read through DefaultView.
                .Query.Load("AND")

                ' EOF is True only for an empty result, so its negation answers whether at least
                ' one row matched.
                Return Not parcelas.DefaultView.EOF
            End With
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' The same existence test at sale level: one discount row on any installment of the sale makes
    ''' this return True.
    ''' </summary>
    Public Function ExisteDescontoCondicionalParaVenda(empresa As Short, obra As String, numeroVenda As Integer)
        Dim venda As New Vendas
        Try

            With venda

                .Joins.Add("DescontoCondicionalVinculado", JoinType:=JoinParameter.enumJoinType.Inner)
                .Joins("DescontoCondicionalVinculado").Empresa_ven.JoinColumn = "Empresa_dcv"
                .Joins("DescontoCondicionalVinculado").Obra_Ven.JoinColumn = "Obra_dcv"
                .Joins("DescontoCondicionalVinculado").Num_Ven.JoinColumn = "NumVend_dcv"

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Empresa_ven", SqlDbType.SmallInt, WhereParameter.Operand.Igual, empresa)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Obra_Ven", SqlDbType.VarChar, WhereParameter.Operand.Igual, obra)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Num_Ven", SqlDbType.Int, WhereParameter.Operand.Igual, numeroVenda)
                .Query.Load("AND")

                Return Not venda.DefaultView.EOF
            End With
        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Deletes the discount row described by the info object through the repository's Delete.
    ''' </summary>
    Public Sub ExcluirDescontoCondicional(descontoCondicionalInfo As DescontoCondicionalVinculadoInfo)
        Dim descontoCondicionalRep As New DescontoCondicionalVinculado
        Try
            descontoCondicionalRep.Delete(descontoCondicionalInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub
    ''' <summary>
    ''' Returns the SeuNum_Rea, Banco_Rea and ValDoc_Bol of the automatic-receipt records for the
    ''' installment named in the info object. The inner join to Boleto leaves out receipts without a
    ''' matching boleto.
    ''' </summary>
    Public Function BuscarBancoSeuNumeroParcela(descontoCondicionalInfo As DescontoCondicionalVinculadoInfo) As UAUADODB.Recordset
        Dim recebAuto As New RecebAuto
        Try

            With recebAuto

                .Query.AddResultColumn("SeuNum_Rea")
                .Query.AddResultColumn("Banco_Rea")
                .Query.AddResultColumn("ValDoc_Bol")

                .Joins.Add("Boleto", JoinType:=JoinParameter.enumJoinType.Inner)
                .Joins("Boleto").SeuNum_Rea.JoinColumn = "SeuNum_Bol"
                .Joins("Boleto").Banco_Rea.JoinColumn = "Banco_Bol"

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Empresa_rea", SqlDbType.SmallInt, WhereParameter.Operand.Igual, descontoCondicionalInfo.Empresa_dcv)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ObraPrc_Rea", SqlDbType.VarChar, WhereParameter.Operand.Igual, descontoCondicionalInfo.Obra_dcv)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumVendPrc_Rea", SqlDbType.Int, WhereParameter.Operand.Igual, descontoCondicionalInfo.NumVend_dcv)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "TipoPrc_Rea", SqlDbType.VarChar, WhereParameter.Operand.Igual, descontoCondicionalInfo.Tipo_dcv)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumParcPrc_Rea", SqlDbType.Int, WhereParameter.Operand.Igual, descontoCondicionalInfo.NumParc_dcv)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumParcGerPrc_Rea", SqlDbType.Int, WhereParameter.Operand.Igual, descontoCondicionalInfo.NumParcGer_dcv)
                .Query.Load("AND")

                ' The Recordset is returned as loaded, and it may hold zero, one or several rows.
                Return .DefaultView

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Decides whether the discount applies to a receipt: True when the receipt date is on or
    ''' before the limit date. dataVencimento is not used.
    ''' </summary>
    Public Function PodeConcederDescontoCondicional(dataLimite As String, dataRecebimento As String, dataVencimento As String) As Boolean
        Try
            ' An empty limit or receipt date returns False without any date parsing.
            If dataLimite.Length > 0 AndAlso dataRecebimento.Length > 0 Then
                ' Formatting as dd/MM/yyyy and assigning back to Date drops any time part, so a
                ' receipt on the limit day compares as equal and is allowed.
                Dim dataHoje As Date = Format(CDate(dataRecebimento), "dd/MM/yyyy")
                Dim dataReferenciaLimite As Date = Format(CDate(dataLimite), "dd/MM/yyyy")
                'Paga-se qualquer valor de Desconto Condicional até o dia Referência para DataLimite, pois, depois disso os encargos por multa e juros são calculados.

                Return Date.Compare(dataHoje, dataReferenciaLimite) <= 0


            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function


#Region "Disposable Support"

    ''' <summary>
    ''' Standard dispose pattern. The class holds no resources to release, so this only marks the
    ''' instance as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then

            End If

        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' SuppressFinalize follows the usual pattern, although the class declares no finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
