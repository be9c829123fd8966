' Builds SQL text for the days an employee did not work in a payroll month, computes some of those
' counts directly, and returns SQL column fragments for rubric reports. The per-company query
' reads each company's allocation setting through CarregaValorCapRhAlocacaoConfig, which stores it
' in the shared field _ValorAlocProporcionalidade. It then asks ConsiderarComoDiasTrabalhados
' about each category, so those two calls must run in that order. The month-by-month query leaves
' that choice to SQL instead, joining a per-month settings table built from
' RetornaSQLTabelaMesesDoPeriodo and comparing bits. The S1200 and S2299 functions return column
' lists that all wrap the same RetornaSQLRubricasEDiasNaoTrabalhados derived table.
Imports System.Text
Imports System.Data.OleDb
Imports Talledex.UAU.DAL

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Returns one SQL statement whose rows are (DiasNaoTrab, Num_CapRH, DiasAloc), unioned from
    ''' one subquery per non-worked-day category; nothing is executed here. strEmpresa is a comma
    ''' list of numeric company codes, and strObras is passed unchanged to every subquery.
    ''' </summary>
    Public Function RetornaSQLDiasNaoTrabPorEmpresaEObra(strEmpresa As String, strObras As String, dtDataInicio As Date, dtDataTermino As Date) As String
        Dim sb As New System.Text.StringBuilder
        Dim objLicenca As New GerLicFunc
        ' Each of these five strings collects, as a ", " list, the companies whose setting does
        ' not count that category as worked; while a list stays blank, its subquery is left out.
        Dim strEmpresas_ConsiderarFaltas As String = ""
        Dim strEmpresas_ConsiderarFerias As String = ""
        Dim strEmpresas_ConsiderarAtestado As String = ""
        Dim strEmpresas_ConsiderarAcidenteTrabalho As String = ""
        Dim strEmpresas_ConsiderarLicencaMaternidade As String = ""

        Dim arrEmpresas() As String = Split(strEmpresa, ",")
        For intIndice As Integer = 0 To UBound(arrEmpresas)
            ' Loads the company's setting for the month of dtDataInicio into
            ' _ValorAlocProporcionalidade, which the five checks below read; a code that is not an
            ' integer makes CInt throw. After the loop the field keeps the last company's value.
            CarregaValorCapRhAlocacaoConfig(CInt(arrEmpresas(intIndice)), dtDataInicio)

            ' Example: with companies "1,2", if ConsiderarComoDiasTrabalhados(8) is False only for
            ' company 2, the ferias list ends as "2" and the ferias subquery is filtered to
            ' company 2 alone.
            If Not ConsiderarComoDiasTrabalhados(4) Then
                strEmpresas_ConsiderarFaltas = IIf(strEmpresas_ConsiderarFaltas = "", arrEmpresas(intIndice), strEmpresas_ConsiderarFaltas & ", " & arrEmpresas(intIndice))
            End If
            If Not ConsiderarComoDiasTrabalhados(8) Then
                strEmpresas_ConsiderarFerias = IIf(strEmpresas_ConsiderarFerias = "", arrEmpresas(intIndice), strEmpresas_ConsiderarFerias & ", " & arrEmpresas(intIndice))
            End If
            If Not ConsiderarComoDiasTrabalhados(16) Then
                strEmpresas_ConsiderarAcidenteTrabalho = IIf(strEmpresas_ConsiderarAcidenteTrabalho = "", arrEmpresas(intIndice), strEmpresas_ConsiderarAcidenteTrabalho & ", " & arrEmpresas(intIndice))
            End If
            If Not ConsiderarComoDiasTrabalhados(64) Then
                strEmpresas_ConsiderarAtestado = IIf(strEmpresas_ConsiderarAtestado = "", arrEmpresas(intIndice), strEmpresas_ConsiderarAtestado & ", " & arrEmpresas(intIndice))
            End If
            If Not ConsiderarComoDiasTrabalhados(128) Then
                strEmpresas_ConsiderarLicencaMaternidade = IIf(strEmpresas_ConsiderarLicencaMaternidade = "", arrEmpresas(intIndice), strEmpresas_ConsiderarLicencaMaternidade & ", " & arrEmpresas(intIndice))
            End If

        Next

        With sb

            ' Every unioned subquery must yield these three columns in this order for UNION ALL to
            ' be valid.
            .AppendLine("  SELECT Tab.DiasNaoTrab,Tab.Num_CapRH,Tab.DiasAloc")
            .AppendLine("    FROM (")
            ' The dismissed and admitted subqueries are always included and use the full company
            ' list, whatever the settings say.
            .AppendLine(RetornaDiasNaoTrabalhadosDemitidosNoMesPorEmpresa(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), strEmpresa, strObras, ""))
            .AppendLine("UNION ALL")
            .AppendLine(RetornaDiasNaoTrabalhadosAdmitidosNoMesPorEmpresa(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), strEmpresa, strObras, ""))
            ' The remaining categories are added only when at least one company counts them as not
            ' worked, each filtered to its own company list.
            If Not strEmpresas_ConsiderarFaltas = "" Then
                .AppendLine("UNION ALL")
                .AppendLine(RetornaDiasNaoTrabalhadosPorFaltasPorEmpresa(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), strEmpresas_ConsiderarFaltas, strObras, ""))
            End If
            If Not strEmpresas_ConsiderarFerias = "" Then
                .AppendLine("UNION ALL")
                .AppendLine(RetornaDiasNaoTrabalhadosPorFeriasPorEmpresa(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), strEmpresas_ConsiderarFerias, strObras, ""))
            End If
            If Not strEmpresas_ConsiderarAtestado = "" Then
                .AppendLine("UNION ALL")
                .AppendLine(RetornaDiasNaoTrabalhadosPorAtestadoPorEmpresa(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), strEmpresas_ConsiderarAtestado, strObras, ""))
            End If
            If Not strEmpresas_ConsiderarAcidenteTrabalho = "" Then
                .AppendLine("UNION ALL")
                ' The accident list and the maternity list both use
                ' RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa, told apart by the
                ' True or False third argument; the employee argument is empty, so filtering is by
                ' company and obra.
                .AppendLine(objLicenca.RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa(dtDataInicio, dtDataTermino, True, "", strEmpresas_ConsiderarAcidenteTrabalho, strObras))
            End If
            If Not strEmpresas_ConsiderarLicencaMaternidade = "" Then
                .AppendLine("UNION ALL")
                .AppendLine(objLicenca.RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa(dtDataInicio, dtDataTermino, False, "", strEmpresas_ConsiderarLicencaMaternidade, strObras))
            End If

            .AppendLine(" ) Tab")
        End With

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Returns SQL summing non-worked days per employee and reference month over the whole period;
    ''' unlike the per-company version, all seven subqueries are always unioned and each company's
    ''' setting is applied inside SQL. codigoFuncionario, when given, is passed to every subquery to
    ''' narrow it to one employee.
    ''' </summary>
    Public Function RetornaSQLDiasNaoTrabPorPeriodoMesaMes(dtDataInicio As Date, dtDataTermino As Date, Optional codigoFuncionario As String = "") As String
        Dim sb As StringBuilder = New StringBuilder()
        Dim objLicenca As New GerLicFunc
        With sb
            .AppendLine("SELECT SUM(DiasNaoTrab) AS DiasNaoTrab,Num_CapRH, MesReferencia")
            .AppendLine("FROM (")
            .AppendLine("   SELECT TabDiasNaoTrab.Num_CapRH, TabDiasNaoTrab.MesReferencia,")
            ' T-SQL & is bitwise AND: when every bit of origem is set in the month's setting, the
            ' category counts as worked and contributes 0. Example: origem 8 with setting 12 gives
            ' 8 & 12 = 8, so 0; with setting 4 it gives 0, so the days are kept. With no matching
            ' setting row the value is NULL, the test is not true and the days are kept.
            .AppendLine("                  CASE WHEN (TabDiasNaoTrab.origem & ConfigAlocacaoEmpresa) = TabDiasNaoTrab.origem")
            .AppendLine("                       THEN 0")
            .AppendLine("                       ELSE TabDiasNaoTrab.DiasNaoTrab")
            .AppendLine("                   END AS DiasNaoTrab")
            .AppendLine("   FROM (")

            .AppendLine($"                    {RetornaDiasNaoTrabalhadosDemitidosPorPeriodoMesaMes(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), codigoFuncionario)}")
            .AppendLine("   UNION ALL")
            .AppendLine($"                    {RetornaDiasNaoTrabalhadosAdmitidosPorPeriodoMesaMes(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), codigoFuncionario)}")
            .AppendLine("   UNION ALL")
            .AppendLine($"                    {RetornaDiasNaoTrabalhadosPorFaltasPorPeriodoMesaMes(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), codigoFuncionario)}")
            .AppendLine("   UNION ALL")
            .AppendLine($"                    {RetornaDiasNaoTrabalhadosPorFeriasPorPeriodoMesaMes(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), codigoFuncionario)}")
            .AppendLine("   UNION ALL")
            .AppendLine($"                    {RetornaDiasNaoTrabalhadosPorAtestadoPorPeriodoMesaMes(FormatarDataBD(dtDataInicio, False), FormatarDataBD(dtDataTermino, False), codigoFuncionario)}")
            .AppendLine("   UNION ALL")
            ' The True and False calls mirror the two afastamento subqueries of the per-company
            ' query, here filtered by employee instead of company and obra.
            .AppendLine($"                    {objLicenca.RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa(dtDataInicio, dtDataTermino, True, codigoFuncionario, "", "")}")
            .AppendLine("   UNION ALL")
            .AppendLine($"                    {objLicenca.RetornarAfastamentosEmpresaINSSPorPeriodoMesaMesOuEmpresa(dtDataInicio, dtDataTermino, False, codigoFuncionario, "", "")}")
            .AppendLine("       ) TabDiasNaoTrab")
            ' Settings table: one row per employee and month, taking the company each employee had
            ' in CapRhEmpresa for that payroll month and the setting in force from
            ' DataInicio_CapRhAlocC onward.
            .AppendLine(" LEFT JOIN (")
            .AppendLine("   SELECT DISTINCT NumCapRh_CapEmp, MesReferencia AS MesReferenciaConfig,")
            ' A setting with no end date applies to every later month; one whose end date is
            ' before the month becomes NULL, and the ON clause below then drops it, so the outer
            ' row keeps its days.
            .AppendLine("                                    CASE WHEN DataTermino_CapRhAlocC IS NULL")
            .AppendLine("                                         THEN AlocacaoDiasTrabDesc_CapRhAlocC  ")
            .AppendLine("                                         ELSE CASE WHEN MesReferencia > DataTermino_CapRhAlocC")
            .AppendLine("                                                  THEN NULL")
            .AppendLine("                                                   ELSE AlocacaoDiasTrabDesc_CapRhAlocC")
            .AppendLine("                                               END")
            .AppendLine("                                     END AS ConfigAlocacaoEmpresa ")
            .AppendLine("   FROM CapRhAlocacaoConfig ")
            .AppendLine("       CROSS JOIN (     ")
            ' Supplies one row per month of the period, each MesReferencia on the first of the
            ' month because False is passed, to cross with every setting row.
            .AppendLine($"                             {RetornaSQLTabelaMesesDoPeriodo(dtDataInicio, dtDataTermino, False)}")
            .AppendLine("               ) As TabelaMeses")
            .AppendLine("             INNER JOIN CapRhEmpresa")
            .AppendLine("                     ON Empresa_CapEmp   = Empresa_CapRhAlocC")
            .AppendLine("                    AND DataFolha_CapEmp = TabelaMeses.MesReferencia")
            .AppendLine("   WHERE  MesReferencia >= DataInicio_CapRhAlocC")
            .AppendLine("           )TabConfig")
            ' Rows match on employee and month; the DISTINCT above keeps identical setting rows
            ' from multiplying the non-worked days before the SUM.
            .AppendLine("        ON TabConfig.NumCapRh_CapEmp = TabDiasNaoTrab.Num_CapRH")
            .AppendLine("       AND MesReferenciaConfig       = MesReferencia")
            .AppendLine("       AND ConfigAlocacaoEmpresa IS NOT NULL")
            .AppendLine(" ) TabTotalDiasNaoTrab")
            ' Adds all categories into one total per employee and month.
            .AppendLine("  GROUP BY Num_CapRH, MesReferencia")
        End With
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns a SELECT ... UNION SELECT chain with one row per calendar month from the month of
    ''' dataInicio to the month of dataTermino inclusive, giving MesReferencia and the SQL for that
    ''' month's last day. Example: a start on the 15th of one month and an end in the third month
    ''' after yields four rows. If dataTermino falls in an earlier month than dataInicio, the loop
    ''' never runs and no SELECT is produced.
    ''' </summary>
    Public Function RetornaSQLTabelaMesesDoPeriodo(dataInicio As Date, dataTermino As Date, Optional blnDataPeriodoInicioDeveSerMantida As Boolean = False) As String
        Dim sb As New StringBuilder
        Dim datInicioMesAtual As Date = Nothing
        Dim datInicioMesFinal As Date = Nothing
        Dim blnIsFirstLine As Boolean
        Dim clsConversao As New ConversaoDatas

        ' Both bounds are moved to the first of their month, so the loop compares whole months and
        ' the day of dataTermino does not matter.
        datInicioMesAtual = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataInicio)
        datInicioMesFinal = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataTermino)

        blnIsFirstLine = True

        With sb
            Do Until datInicioMesAtual > datInicioMesFinal
                If blnIsFirstLine Then
                    ' Only the first row may keep the original dataInicio as MesReferencia, when
                    ' blnDataPeriodoInicioDeveSerMantida is set; its last-day column still comes
                    ' from the month start.
                    .AppendLine("SELECT CONVERT(DATETIME," & FormatarDataBD(If(blnDataPeriodoInicioDeveSerMantida, dataInicio, datInicioMesAtual), False) & ") As MesReferencia")
                    .AppendLine($"     ,{clsConversao.RetornaSQLparaUltimoDiaMes(FormatarDataBD(datInicioMesAtual, False), False)} AS UltimoDiaDoMesDeReferencia")
                    blnIsFirstLine = False
                Else
                    ' UNION removes duplicate rows, but each month already appears only once.
                    .AppendLine("UNION SELECT CONVERT(DATETIME," & FormatarDataBD(datInicioMesAtual, False) & ") As MesReferencia")
                    .AppendLine($"     ,{clsConversao.RetornaSQLparaUltimoDiaMes(FormatarDataBD(datInicioMesAtual, False), False)} AS UltimoDiaDoMesDeReferencia")
                End If

                ' Steps from the first of one month to the first of the next, so no day-of-month
                ' clipping can occur.
                datInicioMesAtual = DateAdd("M", 1, datInicioMesAtual)
            Loop
        End With

        Return sb.ToString
    End Function


    ''' <summary>
    ''' Reads the company's allocation setting for the given month and stores what
    ''' MontarDadosProporcionalidade builds from it in the shared _ValorAlocProporcionalidade, which
    ''' ConsiderarComoDiasTrabalhados reads; it must run before those checks for the intended
    ''' company. A value that is not numeric text makes CInt throw.
    ''' </summary>
    Public Sub CarregaValorCapRhAlocacaoConfig(empresa As Integer, mesReferencia As Date)

        Dim clsProvDesc As New GerProventoDesconto
        Dim objCapRhAlocacao As New GerCapRhAlocacao
        Try

            Dim strValorAlocacao As String = objCapRhAlocacao.ConsultaCapRhAlocacaoConfigPorEmpresaEMes(empresa, mesReferencia)

            _ValorAlocProporcionalidade = clsProvDesc.MontarDadosProporcionalidade(CInt(strValorAlocacao))
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns whether _ValorAlocProporcionalidade contains the decimal text of valorParametro, so
    ''' its answer reflects whichever company CarregaValorCapRhAlocacaoConfig loaded last.
    ''' </summary>
    Public Function ConsiderarComoDiasTrabalhados(valorParametro As Short) As Boolean

        Try
            Dim ValorReturn As Boolean = _ValorAlocProporcionalidade.Contains(CStr(valorParametro))
            Return ValorReturn

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the non-worked days of one category for one employee in the payroll month
    ''' dtmMesFolha, chosen by Valorproporcionalidade; a caller wanting several categories calls
    ''' once per code. The text is compared numerically with each Case, so "64" selects Case 64; a
    ''' code with no Case returns 0.
    ''' </summary>
    Public Function RetornaQtdeDiasNaoTrabalhadosMes(ByVal numCapRH As Integer, ByVal dtmMesRef As Date, ByVal empresa As Integer,
                                                        ByVal strObra As String, ByVal blnRescisao As Boolean, ByVal blnMesComercial As Boolean, ByVal Valorproporcionalidade As String, ByVal dtmMesFolha As Date, ByVal dtDataAdmissao As Date) As Double

        Dim dblDiasNTraTotal As Double
        Try


            ' An Object copy of blnMesComercial that Case 2 and Case 8 may turn off, leaving the
            ' caller's blnMesComercial unchanged for the other calls.
            Dim blnMesComercialInternoParaCalculoLicenca As Object = blnMesComercial
            Dim objLicenca As New GerLicFunc


            Select Case Valorproporcionalidade
                Case 2

                    If blnRescisao Then
                        ' On rescission the total starts with the dismissed days for dtmMesRef;
                        ' otherwise it starts at 0 and only admitted days are added.
                        dblDiasNTraTotal = RetornaDiasNaoTrabalhadosDemitidosNoMes(dtmMesRef, blnMesComercial)

                        ' Example: with a commercial month, a 31-day month and dtmMesRef on day
                        ' 30, the flag passed to the admitted-days call becomes False; on day 31,
                        ' or in a 30-day month, it stays True.
                        If blnMesComercial AndAlso (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtmMesRef)) = 31 And Not (Day(dtmMesRef) = 31)) Then
                            blnMesComercialInternoParaCalculoLicenca = False
                        End If

                    End If

                    'Soma todos os dias não trabalhados do funcionário admitido no mês
                    dblDiasNTraTotal += RetornaDiasNaoTrabalhadosAdmitidosNoMes(numCapRH, dtmMesFolha, False, False, blnMesComercialInternoParaCalculoLicenca)

                Case 4
                    ' Each remaining Case assigns instead of adding, so only that single category
                    ' is returned.
                    dblDiasNTraTotal = RetornaDiasNaoTrabalhadosPorFaltas(numCapRH, dtmMesFolha)

                Case 8
                    'Se o funcionário sair de férias já por demissão desconta
                    If blnRescisao And blnMesComercial And Not (Day(dtmMesRef) = 31) Or (objLicenca.VerificaExisteLicenca(numCapRH, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtmMesFolha), RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtmMesFolha))) Or (dtDataAdmissao.Month = dtmMesFolha.Month And dtDataAdmissao.Year = dtmMesFolha.Year) Then
                        blnMesComercialInternoParaCalculoLicenca = False
                    End If

                    ' Ferias days are taken for dtmMesFolha and filtered by empresa and strObra.
                    dblDiasNTraTotal = RetornaDiasNaoTrabalhadosPorFerias(numCapRH, dtmMesFolha, empresa, strObra, False, False)

                Case 16
                    ' Afastamentos are counted up to the last day of the payroll month; Case 16
                    ' and Case 128 call different GerLicFunc methods with the same period, company
                    ' and obra.
                    dblDiasNTraTotal = objLicenca.RetornarDiasNaoTrabalhadosPorAfastamento_Empresa(numCapRH, dtmMesFolha, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtmMesFolha), empresa, strObra, False, False, blnMesComercial)

                Case 32
                    dblDiasNTraTotal = RetornaDiasNaoTrabalhadosPorDSRFaltas(numCapRH, dtmMesFolha)

                Case 64
                    dblDiasNTraTotal = RetornaDiasNaoTrabalhadosPorAtestado(numCapRH, dtmMesFolha)

                Case 128
                    dblDiasNTraTotal = objLicenca.RetornarDiasNaoTrabalhadosPorAfastamento_INSS(numCapRH, dtmMesFolha, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtmMesFolha), empresa, strObra, False, False, blnMesComercial, False, False)

            End Select

            Return dblDiasNTraTotal

        Catch ex As Exception
            Throw
        End Try

    End Function


    'gera SQL Rubricas e Dias Não Trabalhados - 1200
    Public Function S1200_RetornaSQLRubricasEDiasNaoTrabalhados() As String

        Try
            Dim sb As StringBuilder = New StringBuilder()

            With sb
                ' The text starts with a comma and no SELECT, so the caller must place it after a
                ' SELECT list of its own that already has a column, and may append joins after the
                ' TabS1200 alias.
                .AppendLine("       , TipoDeCalculo")
                .AppendLine("       , NumRecibo")
                .AppendLine("       , NumCapRh")
                ' Enum GetHashCode yields the member's underlying integer, so rows of the Ferias
                ' calculation type report DataPgtoLiquidoMesAno as DataSefip and all others keep
                ' DataSefip.
                .AppendLine($"      , CASE WHEN TipoDeCalculo = {EnTipoCalculoFolha.Ferias.GetHashCode} THEN DataPgtoLiquidoMesAno ELSE DataSefip END AS DataSefip")
                .AppendLine("       , CodRubrica AS codRubr")
                .AppendLine("       , TabS1200.Empresa AS ideTabRubr")
                ' Quantities, factors and values are converted to NUMERIC(18,2), keeping two
                ' decimals.
                .AppendLine("       , CONVERT(NUMERIC(18,2), Quantidade) AS qtdRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), FatorRubrica) AS fatorRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), ValorUnitario) AS vrUnit")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Valor) AS vrRubr")
                .AppendLine("       , ParametroAlocacao")
                .AppendLine("       , DiasNaoTrabalhados")
                .AppendLine("       , MesFolha")
                ' All four fragments wrap the same RetornaSQLRubricasEDiasNaoTrabalhados(False,
                ' False) query as a derived table, so a column added there becomes available to
                ' each of them.
                .AppendLine($"   FROM({RetornaSQLRubricasEDiasNaoTrabalhados(False, False)}")
                .AppendLine("        )TabS1200")
            End With

            Return sb.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    'gera SQL Rubricas e Dias Não Trabalhados Dissidio - 1200
    Public Function S1200_RetornaSQLRubricasEDiasNaoTrabalhadosDissidio() As String

        Try
            Dim sb As StringBuilder = New StringBuilder()

            With sb
                ' Like the S1200 fragment this begins with a comma; EmpresaOrigem, EmpresaDestino,
                ' ORIGEM and DESTINO are not defined in this text and must come from joins the
                ' caller appends after TabS1200.
                .AppendLine("       , NumCapRh")
                .AppendLine("       , CodProvDesc AS CodProvDesc_PD")
                .AppendLine("       , MesFolha")
                .AppendLine("       , DataSefip AS MesMov_MovF")
                .AppendLine("       , CodRubrica AS codRubr")
                ' Complementar_Res = 1 keeps the row's Empresa; otherwise the first eight
                ' characters of both companies' CGC_emp are compared, and a match picks the origin
                ' company, a mismatch the destination.
                .AppendLine("       , CASE WHEN Complementar_Res = 1 THEN Empresa")
                .AppendLine("              ELSE CASE WHEN SUBSTRING(EmpresaOrigem.CGC_emp,1,8) = SUBSTRING(EmpresaDestino.CGC_emp,1,8)")
                .AppendLine("                        THEN ORIGEM.Empresa_CapEmp")
                .AppendLine("                        ELSE DESTINO.Empresa_CapEmp")
                .AppendLine("                   END")
                .AppendLine("         END AS ideTabRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Quantidade) AS qtdRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), FatorRubrica) AS fatorRubr")
                ' vrUnit is fixed at 0 in both dissidio fragments.
                .AppendLine("       , 0 AS vrUnit")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Valor) AS vrRubr")
                .AppendLine("       , NumRecibo")
                .AppendLine("       , ParametroAlocacao")
                .AppendLine("       , DiasNaoTrabalhados")
                ' ISNULL supplies defaults so these columns are never NULL: 0 for Complementar_Res
                ' and DataAcordoDissidio, 'F' for TipoAcordoDissidio.
                .AppendLine("       , ISNULL(Complementar_Res, 0) AS Complementar_Res")
                .AppendLine("       , ISNULL(DataAcordoDissidio, 0) AS DataAcordoDissidio")
                .AppendLine("       , ISNULL(TipoAcordoDissidio, 'F') AS TipoAcordoDissidio")
                .AppendLine($"   FROM({RetornaSQLRubricasEDiasNaoTrabalhados(False, False)}")
                .AppendLine("        )TabS1200")

            End With

            Return sb.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    'gera SQL Rubricas e Dias Não Trabalhados - 2299
    Public Function S2299_RetornaSQLRubricasEDiasNaoTrabalhados() As String

        Try
            Dim sb As StringBuilder = New StringBuilder()

            With sb
                ' InfoLotacao is not defined in this text, so the caller must join it after the
                ' VwRubricasTotal alias.
                .AppendLine("       , NumCapRh")
                .AppendLine("       , NumRes")
                .AppendLine("       , NumRecibo As ideDmDev")
                .AppendLine("       , InfoLotacao.tpInsc")
                .AppendLine("       , InfoLotacao.nrInsc")
                .AppendLine("       , InfoLotacao.tpInscEst")
                .AppendLine("       , InfoLotacao.nrInscEst")
                .AppendLine("       , InfoLotacao.codLotacao")
                .AppendLine("       , InfoLotacao.Empresa")
                .AppendLine("       , InfoLotacao.Obra")
                .AppendLine("       , InfoLotacao.indSimples")
                .AppendLine("       , NumRecibo")
                .AppendLine("       , CodRubrica As codRubr")
                .AppendLine("       , CodProvDesc")
                .AppendLine("       , VwRubricasTotal.Empresa AS ideTabRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Quantidade) AS qtdRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), FatorRubrica) AS fatorRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Valor) AS vrRubr")
                ' Folds OcorrenciaSefip_CapRH into four grades: '00', '01' and '05' give 1, '02'
                ' and '06' give 2, '03' and '07' give 3, '04' and '08' give 4; any other code
                ' passes through unchanged. Example: '07' becomes 3.
                .AppendLine("       , CASE OcorrenciaSefip_CapRH  ")
                .AppendLine("              WHEN '00' THEN 1  WHEN '01' THEN 1")
                .AppendLine("              WHEN '02' THEN 2  WHEN '03' THEN 3")
                .AppendLine("              WHEN '04' THEN 4  WHEN '05' THEN 1")
                .AppendLine("              WHEN '06' THEN 2  WHEN '07' THEN 3")
                .AppendLine("              WHEN '08' THEN 4  ELSE OcorrenciaSefip_CapRH")
                .AppendLine("         End GrauExp")
                .AppendLine("       , ParametroAlocacao")
                .AppendLine("       , DiasNaoTrabalhados")
                ' indApurIR is always 0 in both S2299 fragments.
                .AppendLine("       , 0 AS indApurIR")
                .AppendLine("       , MesFolha")
                .AppendLine($"   FROM({RetornaSQLRubricasEDiasNaoTrabalhados(False, False)}")
                .AppendLine("        )VwRubricasTotal")
            End With

            Return sb.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    'gera SQL Rubricas e Dias Não Trabalhados Dissidio - 2299
    Public Function S2299_RetornaSQLRubricasEDiasNaoTrabalhadosDissidio() As String

        Try
            Dim sb As StringBuilder = New StringBuilder()

            With sb
                ' This also begins with a comma and needs InfoLotacao joined by the caller;
                ' MesFolha is repeated under the aliases DataFolha_CalReaj and MesReferencia.
                .AppendLine("       , NumCapRh")
                .AppendLine("       , NumRes")
                .AppendLine("       , MesFolha AS DataFolha_CalReaj")
                .AppendLine("       , InfoLotacao.tpInsc")
                .AppendLine("       , InfoLotacao.nrInsc")
                .AppendLine("       , InfoLotacao.tpInscEst")
                .AppendLine("       , InfoLotacao.nrInscEst")
                .AppendLine("       , InfoLotacao.CodLotacao")
                .AppendLine("       , MatFunc_CapRh")
                ' Matricula is NULL when CodESocial_dpes is from 700 to 799 or from 900 to 999;
                ' otherwise it repeats MatFunc_CapRh. Example: 721 gives NULL, 800 gives
                ' MatFunc_CapRh.
                .AppendLine("       , CASE WHEN (CodESocial_dpes >=700 AND CodESocial_dpes < 800) OR (CodESocial_dpes >= 900 AND CodESocial_dpes <= 999) THEN NULL ELSE MatFunc_CapRh END [Matricula]")
                .AppendLine("       , InfoLotacao.indSimples")
                .AppendLine("       , CodRubrica as codRubr")
                .AppendLine("       , MesFolha AS MesReferencia")
                .AppendLine("       , NumRecibo")
                .AppendLine("       , MesFolha")
                .AppendLine("       , DataFolha")
                .AppendLine("       , DataSefip")
                .AppendLine("       , dataSefip AS MesMov_MovF")
                .AppendLine("       , VwRubricasTotal.Empresa AS ideTabRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Quantidade) as qtdRubr")
                .AppendLine("       , CONVERT(NUMERIC(18,2), FatorRubrica) as fatorRubr")
                .AppendLine("       , 0  as vrUnit")
                .AppendLine("       , CONVERT(NUMERIC(18,2), Valor) AS vrRubr")
                ' Uses the same grade mapping as the other S2299 fragment; a change to the codes
                ' must be made in both.
                .AppendLine("       , CASE OcorrenciaSefip_CapRH")
                .AppendLine("              WHEN '00' THEN 1  WHEN '01' THEN 1")
                .AppendLine("              WHEN '02' THEN 2  WHEN '03' THEN 3")
                .AppendLine("              WHEN '04' THEN 4  WHEN '05' THEN 1")
                .AppendLine("              WHEN '06' THEN 2  WHEN '07' THEN 3")
                .AppendLine("              WHEN '08' THEN 4  ELSE OcorrenciaSefip_CapRH")
                .AppendLine("         End GrauExp")
                .AppendLine("       , ParametroAlocacao")
                .AppendLine("       , DiasNaoTrabalhados")
                .AppendLine("       , 0 AS indApurIR")
                .AppendLine("       , DataAcordoDissidio")
                .AppendLine("       , TipoAcordoDissidio")
                .AppendLine($"   FROM({RetornaSQLRubricasEDiasNaoTrabalhados(False, False)}")
                .AppendLine("        )VwRubricasTotal")
            End With

            Return sb.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
