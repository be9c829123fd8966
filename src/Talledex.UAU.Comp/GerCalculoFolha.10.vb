' Payroll-calculation helpers for GerCalculoFolha that build SQL text or filtered repository
' queries and return loaded repository objects or computed counts. One group works on
' CalculoReajuste rows. A lookup finds ProvDescCalcReajuste rows whose company differs from a
' given company. A pair of updates writes a movement code into NumMovF_CalReaj and clears it
' again, which is the same column the lookup's gerados flag tests. A second group inserts,
' updates, deletes and filters ProvDescDTer rows by worker, folha date and code. The rest counts
' avos lost to absences and leaves, picks the period start and subtracts those losses from the
' base avos, floored at zero.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data
Imports System.Linq
Imports UAU.Cobranca.Services.Infra
Imports UAU.Dal.Contracts
Imports Talledex.UAU.Comp.DTOs
Imports UAU.Dal.Interfaces
Imports System.Web.Script.Serialization
Imports UAU.Api.Client.Core

Partial Public Class GerCalculoFolha
#Region "Rubricas Diferentes da Empresa de Cálculo"

    ''' <summary>
    ''' Returns the ProvDescCalcReajuste rows of worker numCap whose company differs from company
    ''' codEmp. The row's company is the one registered in CapRhEmpresa on that row's own folha
    ''' date, and codEmp is the company registered for the same worker on dataFolha. They differ
    ''' when the first eight characters of their CGC_emp differ. The gerados flag picks rows already
    ''' linked to a movement (NumMovF_CalReaj filled by VinculaMovFuncNoCalculoReajustePorPeriodo)
    ''' or rows not yet linked.
    ''' </summary>
    Public Function ExisteRubricaDiferenteDaEmpresaDeCalculo(numCap As Short,
                                                             codEmp As Short,
                                                             dataFolha As Date,
                                                             gerados As Boolean) As Repositorio.ProvDescCalcReajuste

        Dim strSql As New StringBuilder

        ' The Catch blocks here and in the other methods only rethrow with Throw, so errors reach
        ' the caller with their original stack trace.
        Try
            ' A zero worker number short-circuits to Nothing without querying, so callers must
            ' handle a Nothing result as well as an empty one.
            If numCap = 0 Then
                Return Nothing
            End If

            With strSql
                .AppendLine("    SELECT ProvDescCalcReajuste.*")
                .AppendLine("      FROM CalculoReajuste ")
                .AppendLine("INNER JOIN ProvDescCalcReajuste ")
                .AppendLine("        ON CalculoReajuste.NumCapRH_CalReaj       = ProvDescCalcReajuste.NumCapRH_PDCReaj ")
                .AppendLine("       AND CalculoReajuste.DataFolha_CalReaj      = ProvDescCalcReajuste.DataFolha_PDCReaj ")
                .AppendLine("INNER JOIN CapRhEmpresa ")
                .AppendLine("        ON ProvDescCalcReajuste.NumCapRH_PDCReaj  = CapRhEmpresa.NumCapRh_CapEmp ")
                .AppendLine("       AND ProvDescCalcReajuste.DataFolha_PDCReaj = CapRhEmpresa.DataFolha_CapEmp ")
                .AppendLine("INNER JOIN Empresas")
                .AppendLine("        ON Empresas.Codigo_emp                    = CapRhEmpresa.Empresa_CapEmp")
                ' The second CapRhEmpresa alias ties the same worker to company codEmp on
                ' dataFolha; that company is the reference the row's company is compared with.
                .AppendLine("INNER JOIN CapRhEmpresa CapRhEmpresaAux")
                .AppendLine("        ON CalculoReajuste.NumCapRH_CalReaj       = CapRhEmpresaAux.NumCapRh_CapEmp")
                ' The date is embedded in the SQL as literal text produced by FormatarDataBD, not
                ' passed as a parameter.
                .AppendLine(String.Format("      AND {0}  = CapRhEmpresaAux.DataFolha_CapEmp", MetodosGerais.FormatarDataBD(dataFolha)))
                .AppendLine("INNER JOIN Empresas EmpresasAux")
                .AppendLine("        ON EmpresasAux.Codigo_emp                 = CapRhEmpresaAux.Empresa_CapEmp")
                .AppendLine(String.Format("    WHERE NumCapRH_CalReaj                       = {0}", numCap))
                .AppendLine(String.Format("      AND CapRhEmpresaAux.Empresa_CapEmp         = {0}", codEmp))
                ' Because only the first eight characters are compared, two companies whose
                ' CGC_emp share that prefix count as the same and are excluded from the result.
                .AppendLine("       AND SUBSTRING(Empresas.CGC_emp,1,8) <> SUBSTRING(EmpresasAux.cgc_emp,1,8)")
                ' IIf only chooses between two fixed SQL fragments here, so the flag never injects
                ' variable text.
                .AppendLine(String.Format("      AND CalculoReajuste.NumMovF_CalReaj {0}", IIf(gerados, "IS NOT NULL", "IS NULL")))
            End With

            Using obj As New Repositorio.ProvDescCalcReajuste

                obj.LoadFromSqlRepository(strSql.ToString())
                Return obj

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Vincular Movimentações de Cálculo de Reajuste Salarial"

    ''' <summary>
    ''' Links every unlinked CalculoReajuste row of the worker within the month range to movement
    ''' codigoMovimentacao. Both bounds are moved to the first day of their month, so a start of 15
    ''' March and an end of 20 May filter folha dates from 1 March up to 1 May inclusive. A row
    ''' dated 10 May would fall outside.
    ''' </summary>
    Public Sub VinculaMovFuncNoCalculoReajustePorPeriodo(numCap As Short, codigoMovimentacao As Integer, dataInicio As Date, dataFinal As Date)

        Dim strBuilder As New StringBuilder

        Try

            Using objCalculoReajuste As New CalculoReajuste

                With strBuilder
                    .AppendLine("UPDATE CalculoReajuste")
                    .AppendLine(String.Format("  SET NumMovF_CalReaj  = {0}", codigoMovimentacao))
                    .AppendLine(String.Format("WHERE NumCapRh_CalReaj = {0}", numCap))
                    .AppendLine(String.Format("  AND DataFolha_CalReaj BETWEEN {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataInicio))))
                    .AppendLine(String.Format("                            AND {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataFinal))))
                    ' Rows that already hold a movement code are left alone, so a later call with
                    ' another code never overwrites an existing link.
                    .AppendLine("   AND NumMovF_CalReaj IS NULL")
                End With

                objCalculoReajuste.ExecuteSql(strBuilder.ToString())

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Undoes the links made by VinculaMovFuncNoCalculoReajustePorPeriodo on every folha date of
    ''' the worker holding this exact movement code; rows linked to other codes are untouched and no
    ''' date range is applied.
    ''' </summary>
    Public Sub ExcluiVinculoMovFuncNoCalculoReajuste(numCap As Short, codigoMovimentacao As Integer)

        Dim strBuilder As New StringBuilder

        Try

            Using objCalculoReajuste As New CalculoReajuste

                With strBuilder
                    .AppendLine("UPDATE CalculoReajuste")
                    .AppendLine("   SET NumMovF_CalReaj  = NULL")
                    .AppendLine(String.Format("WHERE NumCapRh_CalReaj = {0}", numCap))
                    .AppendLine(String.Format("  AND NumMovF_CalReaj  = {0}", codigoMovimentacao))
                End With

                objCalculoReajuste.ExecuteSql(strBuilder.ToString())

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "ProvDescDTer"

    ''' <summary>
    ''' Upsert keyed on code, folha date and worker: the primary-key load decides between Alter and
    ''' Insert, so calling it twice with the same key updates the row instead of adding a second
    ''' one.
    ''' </summary>
    Public Sub InserindoProvDescDTer(ByVal infoProvDesc As ProvDescDTerInfo)

        Dim objProvDescDTer As New ProvDescDTer

        Try
            objProvDescDTer.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PDDTer,
                                             infoProvDesc.DataFolha_PDDTer,
                                             infoProvDesc.NumCapRH_PDDTer)
            If objProvDescDTer.RowCount > 0 Then
                objProvDescDTer.Alter(infoProvDesc)
            Else
                objProvDescDTer.Insert(infoProvDesc)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts directly, without the existence check that InserindoProvDescDTer performs.
    ''' </summary>
    Public Sub InserirProvDescDTer(ByVal infoProvDesc As ProvDescDTerInfo)

        Dim objProvDescDTer As New ProvDescDTer

        Try
            objProvDescDTer.Insert(infoProvDesc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Passes the info straight to Alter, with no prior load or existence check.
    ''' </summary>
    Public Sub AlterarProvDescDTer(ByVal infoProvDesc As ProvDescDTerInfo)

        Dim objProvDescDTer As New ProvDescDTer

        Try
            objProvDescDTer.Alter(infoProvDesc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Passes the info straight to Delete, with no prior load or existence check.
    ''' </summary>
    Public Sub ExcluirProvDescDTer(ByVal infoProvDesc As ProvDescDTerInfo)

        Dim objProvDescDTer As New ProvDescDTer

        Try
            objProvDescDTer.Delete(infoProvDesc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Filters by worker and exact folha date. The code condition is added only when codProvDesc is
    ''' positive, so the default 0 returns every code for that worker and date. Load("AND") joins
    ''' the conditions that were set.
    ''' </summary>
    Public Function ConsultaProvDescDTer(numCapRH As Integer, dataFolha As Date, Optional codProvDesc As Integer = 0) As ProvDescDTer

        Dim objProvDescDTer As New ProvDescDTer

        Try

            With objProvDescDTer

                .Where.NumCapRH_PDDTer.Value = numCapRH
                .Where.DataFolha_PDDTer.Value = dataFolha

                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDDTer.Value = codProvDesc
                End If

            End With

            objProvDescDTer.Query.Load("AND")
            Return objProvDescDTer

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Like ConsultaProvDescDTer, but matches the folha date against dataInicial and dataFinal with
    ''' the Between operand and applies no code filter.
    ''' </summary>
    Public Function ConsultaProvDescDTerNoPeriodo(numCapRH As Integer,
                                                  dataInicial As Date,
                                                  dataFinal As Date) As ProvDescDTer

        Dim objProvDescDTer As New ProvDescDTer

        Try

            With objProvDescDTer

                .Where.NumCapRH_PDDTer.Value = numCapRH
                .Where.DataFolha_PDDTer.BetweenBeginValue = dataInicial
                .Where.DataFolha_PDDTer.BetweenEndValue = dataFinal
                ' Setting the operator to Between is what makes the filter use the begin and end
                ' values instead of Value.
                .Where.DataFolha_PDDTer.Operator = WhereParameter.Operand.Between

            End With

            objProvDescDTer.Query.Load("AND")
            Return objProvDescDTer

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the worker's rows whose folha date is on or after dataFinal.
    ''' </summary>
    Public Function ConsultaProvDescDTerDataSuperior(numCapRH As Integer, dataFinal As Date) As ProvDescDTer

        Dim objProvDescDTer As New ProvDescDTer

        Try

            With objProvDescDTer

                .Where.NumCapRH_PDDTer.Value = numCapRH
                .Where.DataFolha_PDDTer.Operator = WhereParameter.Operand.GreaterThan_EqualsTo
                .Where.DataFolha_PDDTer.Value = dataFinal


            End With

            objProvDescDTer.Query.Load("AND")
            Return objProvDescDTer

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' When codProvDesc is zero or negative no condition is set at all, so the load is restricted
    ''' by neither worker, date nor code.
    ''' </summary>
    Public Function ConsultaProvDescDTerPorCodigo(codProvDesc As Integer) As ProvDescDTer

        Dim objProvDescDTer As New ProvDescDTer

        Try

            With objProvDescDTer

                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDDTer.Value = codProvDesc
                End If

            End With

            objProvDescDTer.Query.Load("AND")
            Return objProvDescDTer

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Counts the months of the period in which absences push the days of that month below 15; each
    ''' such month adds one. Three sources are checked in order. Closed-month Calculo rows are
    ''' always checked, open-month CalculoMes rows only when BuscaMesAberto is set, and movements of
    ''' Rubrica only when BuscaMovimentacaoMensal is set.
    ''' </summary>
    Public Function RetornarQtdeAvos13PerdidosPorFaltaNoPeriodo(ByVal NumCapRh As Integer, ByVal DataInicio As Date, ByVal DataFinal As Date,
                                                              ByVal Rubrica As Integer, ByVal DataRescisao As Date, BuscaMesAberto As Boolean, BuscaMovimentacaoMensal As Boolean) As Integer

        Try
            Dim objGerProventoDesconto As New GerProventoDesconto
            Dim objCalculo As New Repositorio.Calculo
            Dim objCalculoMes As New Repositorio.CalculoMes

            Dim qtdeFaltas As Integer = 0

            ' The query starts on the first day of DataInicio's month so the partial first month
            ' is included.
            objCalculo = ConsultarFaltasNoMesFechadoNoPeriodoPorFuncionario(NumCapRh, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio), DataFinal)
            While objCalculo.DefaultView.EOF = False
                ' In DataInicio's own month, only the days from DataInicio to month end count.
                ' Starting on the 10th of a 31-day month gives 22 days, which passes the 15-day
                ' test. Eight absences then leave 14, below 15, so one is counted; seven absences
                ' leave exactly 15 and nothing is counted.
                If RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, objCalculo.GetColumn("DataFolha_Cal")) = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio) Then
                    If (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataInicio)) - Day(DataInicio) + 1 >= 15) AndAlso
                       (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataInicio)) - Day(DataInicio) + 1 - objCalculo.GetColumn("NumFalta_Cal") < 15) Then

                        qtdeFaltas += 1

                    End If
                Else
                    ' For later months the span runs from the day of DataFolha_Cal to month end.
                    ' For a row dated on the 1st of a 30-day month that is 30 days, so 16 or more
                    ' absences are needed to count the month.
                    If (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, objCalculo.GetColumn("DataFolha_Cal"))) - Day(objCalculo.GetColumn("DataFolha_Cal")) + 1 >= 15) AndAlso
                        (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, objCalculo.GetColumn("DataFolha_Cal"))) - Day(objCalculo.GetColumn("DataFolha_Cal")) + 1 - objCalculo.GetColumn("NumFalta_Cal") < 15) Then

                        qtdeFaltas += 1
                    End If
                End If
                objCalculo.DefaultView.MoveNext()
            End While

            ' Open-month rows get the same two tests, using the CalculoMes columns.
            If BuscaMesAberto Then
                objCalculoMes = ConsultarFaltasNoMesAbertoNoPeriodoPorFuncionario(NumCapRh, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio), DataFinal)
                While objCalculoMes.DefaultView.EOF = False
                    If RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, objCalculoMes.GetColumn("DataFolha_CalM")) = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio) Then
                        If (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataInicio)) - Day(DataInicio) + 1 >= 15) AndAlso
                           (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataInicio)) - Day(DataInicio) + 1 - objCalculoMes.GetColumn("NumFalta_CalM") < 15) Then

                            qtdeFaltas += 1

                        End If
                    Else
                        If (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, objCalculoMes.GetColumn("DataFolha_CalM"))) - Day(objCalculoMes.GetColumn("DataFolha_CalM")) + 1 >= 15) AndAlso
                            (Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, objCalculoMes.GetColumn("DataFolha_CalM"))) - Day(objCalculoMes.GetColumn("DataFolha_CalM")) + 1 - objCalculoMes.GetColumn("NumFalta_CalM") < 15) Then

                            qtdeFaltas += 1
                        End If
                    End If
                    objCalculoMes.DefaultView.MoveNext()
                End While
            End If

            ' Here the count of movements for Rubrica in a given month plays the role of absences;
            ' which span is used depends on where DataFinal falls.
            If BuscaMovimentacaoMensal Then
                If RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataFinal) = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicio) Then
                    ' When the period lies inside one month the span is Day(DataFinal) -
                    ' Day(DataInicio) + 1. From the 5th to the 25th gives 21 days, and 7 movements
                    ' leave 14, so one is counted.
                    If Day(DataFinal) - Day(DataInicio) + 1 >= 15 Then
                        If Day(DataFinal) - Day(DataInicio) - objGerProventoDesconto.ConsultarQtdeMovFuncPorFuncionario(NumCapRh, Rubrica, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataFinal)) + 1 < 15 Then
                            qtdeFaltas += 1
                        End If
                    End If
                ElseIf DataFinal <= DataRescisao Then
                    ' When DataFinal is in a later month and not after DataRescisao, the span runs
                    ' from the 1st to Day(DataFinal), but the movement count is taken from
                    ' DataRescisao's month.
                    If Day(DataFinal) >= 15 Then
                        If Day(DataFinal) - objGerProventoDesconto.ConsultarQtdeMovFuncPorFuncionario(NumCapRh, Rubrica, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataRescisao)) < 15 Then
                            qtdeFaltas += 1
                        End If
                    End If
                Else
                    ' When DataFinal is after DataRescisao, the whole of DataRescisao's month is
                    ' used and there is no minimum-span test. Only the movement count against the
                    ' month's length decides, so a 30-day month is counted with 16 or more
                    ' movements.
                    If Day(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataRescisao)) - objGerProventoDesconto.ConsultarQtdeMovFuncPorFuncionario(NumCapRh, Rubrica, RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataRescisao)) < 15 Then
                        qtdeFaltas += 1
                    End If

                End If
            End If

            Return qtdeFaltas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The SQL comes from GerLicFunc.ScriptQtdeAvos13PerdidosPorAfastamentoNoPeriodo; this method
    ''' only loads it and converts the AvosPerdidos column of the current row to Double.
    ''' </summary>
    Public Function RetornarQtdeAvos13PerdidosPorAfastamentoNoPeriodo(NumCapRh As Integer,
                                                                        DataInicioPeriodo As Date,
                                                                        DataFinalPeriodo As Date,
                                                                        NumMotivoLicenca As String) As Double

        Try
            Dim objGerLicFunc As New GerLicFunc

            Using objLicFunc As New LicFunc
                objLicFunc.loadDefaultView(objGerLicFunc.ScriptQtdeAvos13PerdidosPorAfastamentoNoPeriodo(NumCapRh,
                                                                                                            DataInicioPeriodo,
                                                                                                            DataFinalPeriodo,
                                                                                                            NumMotivoLicenca))

                Return CDbl(objLicFunc.GetColumn("AvosPerdidos"))

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums, over the worker's leaves for NumMotivoLicenca in the period, each leave's days clipped
    ''' to the period divided by 30, with each leave value passed through ArredN with 1. Rows are
    ''' identified by a worker|number|reason key so that repeated rows of one leave are counted
    ''' once.
    ''' </summary>
    Public Function RetornarQtdeAvos13PerdidosPorLicMaternidade(NumCapRh As Integer,
                                                                   DataInicioPeriodo As Date,
                                                                   DataFinalPeriodo As Date,
                                                                   NumMotivoLicenca As String) As Double

        Try
            Dim objGerLicFunc As New GerLicFunc
            Dim objLicFunc As New LicFunc
            Dim Chave As String
            Dim QtdeAfast As Double
            Dim TotalAfast As Double

            TotalAfast = 0
            Chave = ""

            objLicFunc = objGerLicFunc.RetornarAfastamentosPorPeriodoPorFuncionario(NumCapRh,
                                                                                            DataInicioPeriodo,
                                                                                            DataFinalPeriodo,
                                                                                            False,
                                                                                            NumMotivoLicenca,
                                                                                            True,
                                                                                            "")

            If objLicFunc.DefaultView.EOF = False Then
                objLicFunc.DefaultView.MoveFirst()

                While objLicFunc.DefaultView.EOF = False
                    ' Chave holds only the key of the last row seen, so a repeat is skipped only
                    ' when it comes right after a row with the same key in the result order.
                    If Chave <> CStr(objLicFunc.NumCapRH_LF) + "|" + CStr(objLicFunc.Num_LF) + "|" + CStr(objLicFunc.NumMot_LF) Then
                        Chave = CStr(objLicFunc.NumCapRH_LF) + "|" + CStr(objLicFunc.Num_LF) + "|" + CStr(objLicFunc.NumMot_LF)

                        Dim dataInicio As Date = objLicFunc.DataIni_LF
                        Dim dataFim As Date = objLicFunc.DataRet_LF

                        ' Clipping happens only when the leave ends on or after the period start.
                        ' A leave from 20 December to 10 February, checked against a period
                        ' starting 1 January, becomes 1 January to 10 February: 41 days, or about
                        ' 1.37 before ArredN.
                        If dataFim >= DataInicioPeriodo Then
                            If dataInicio < DataInicioPeriodo Then
                                dataInicio = DataInicioPeriodo
                            End If

                            If dataFim > DataFinalPeriodo Then
                                dataFim = DataFinalPeriodo
                            End If
                        End If

                        ' The +1 makes both ends inclusive, so a one-day leave gives 1/30.
                        QtdeAfast = (DateDiff(DateInterval.Day, dataInicio, dataFim) + 1) / 30

                        ' Only positive values go through ArredN; a zero or negative result is
                        ' added as it stands.
                        If QtdeAfast > 0 Then
                            QtdeAfast = ArredN(QtdeAfast, 1)
                        End If
                    Else
                        ' A repeated key adds nothing. If the row points to a previous leave
                        ' through a non-zero NumAnt_LF, Chave switches to that previous leave's
                        ' key, so an adjacent row for it is skipped as well.
                        QtdeAfast = 0
                        If Not objLicFunc.IsColumnNull("NumAnt_LF") AndAlso objLicFunc.GetColumn("NumAnt_LF").value <> 0 Then
                            Chave = CStr(objLicFunc.GetColumn("NumCapRhAnt_LF").value & "|" & objLicFunc.GetColumn("NumAnt_LF").value & "|" & objLicFunc.GetColumn("NumMotAnt_LF").value)
                        End If
                    End If
                    TotalAfast += QtdeAfast
                    objLicFunc.DefaultView.MoveNext()
                End While
            End If

            Return TotalAfast

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns 1 January of dataReferencia's year, or dataAdmissao when admission is later.
    ''' Admission in March of the reference year gives the admission date; admission in an earlier
    ''' year gives 1 January.
    ''' </summary>
    Public Function RetornaPeriodoInicialDTer(dataReferencia As Date, dataAdmissao As Date) As Date

        Dim PeriodoInicial As Date

        PeriodoInicial = DateSerial(Year(dataReferencia), 1, 1)

        If PeriodoInicial < dataAdmissao Then
            PeriodoInicial = dataAdmissao
        End If

        Return PeriodoInicial

    End Function

    ''' <summary>
    ''' Subtracts the absence, leave and Avos13Prop amounts from the base avos that
    ''' EncontraQtdeAvos13 gives for the period, and clamps a negative result to 0. Base 12 with
    ''' deductions of 2, 1.5 and 0 gives 8.5; base 3 with deductions totalling 5 gives 0.
    ''' </summary>
    Public Function EncontraQtdeAvos13AbatendoFaltasEAfastamento(DataInicio As Date, DataFinal As Date, AvosFaltas As Double, AvosAfastamentos As Double, Avos13Prop As Double) As Double

        Dim Avos13 As Double

        Try
            Avos13 = EncontraQtdeAvos13(DataInicio, DataFinal)

            Avos13 -= AvosFaltas + AvosAfastamentos + Avos13Prop

            If Avos13 < 0 Then
                Avos13 = 0
            End If

            Return Avos13
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
