' Wraps the repository classes for half-month advance records and their earnings and deductions,
' checks whether any payroll calculation exists for an employee in a month, and computes COVID-19
' leave figures. The COVID chain starts at COVID_CalculaValorEventoInformativoFolhaResciao, which
' gets a reference value from COVID_ValorReferenciaParaEventoInformativo. That method chooses the
' payroll or termination variant by calculation origin, and the result is capped against the
' largest INSS limit minus amounts already paid in leave months.
' COVID_ObterDiasAfastamentoCovidNoMes counts the COVID leave days in a month, clipped to the
' month and to the window given by the Lei13982 properties. Every method creates its own
' repository objects, so no state is kept between calls.
Imports System.ComponentModel
Imports System.Text
Imports Talledex.UAU.Comp.EmpCalculo.Services.Impl
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.MetodosGenericos
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public Class GerCalculoFolha

#Region "AÇÕES ADIANTAMENTO QUINZENAL, FALTAS E DSR RESULTANTES"
    ''' <summary>
    ''' Removes the half-month advance row described by infoAdiant; the repository call itself picks
    ''' the row and rethrows any failure to the caller.
    ''' </summary>
    Public Sub DeletaAdiantamentoQuinz(infoAdiant As Repositorio.AdiantamentoQuinzInfo)
        Dim objAdiantamentoQuinz As New Repositorio.AdiantamentoQuinz
        Try
            objAdiantamentoQuinz.Delete(infoAdiant)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ICMS PROVENTOS E DESCONTOS QUINZENAL"
    ''' <summary>
    ''' Upserts by primary key (earning/deduction code, payroll date, employee). It loads first,
    ''' then calls Alter when at least one row came back and Insert otherwise, so callers need not
    ''' know whether the row exists.
    ''' </summary>
    Public Sub InserindoProvDescAdiantQuinz(infoProvDesc As ProvDescAdiantQuinzInfo)
        Dim objProvDescAdiantQuinz As New ProvDescAdiantQuinz
        Try
            objProvDescAdiantQuinz.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PdAdQ, infoProvDesc.DataFolha_PdAdQ, infoProvDesc.NumCapRH_PdAdQ)
            If objProvDescAdiantQuinz.RowCount > 0 Then
                objProvDescAdiantQuinz.Alter(infoProvDesc)
            Else
                objProvDescAdiantQuinz.Insert(infoProvDesc)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserts unconditionally; unlike InserindoProvDescAdiantQuinz it does no existence check
    ''' first, so a row already present is left to the repository to handle.
    ''' </summary>
    Public Sub InserirProvDescAdiantQuinz(infoProvDesc As ProvDescAdiantQuinzInfo)
        Dim objProvDescAdiantQuinz As New ProvDescAdiantQuinz
        Try
            objProvDescAdiantQuinz.Insert(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarProvDescAdiantQuinz(infoProvDesc As ProvDescAdiantQuinzInfo)
        Dim objProvDescAdiantQuinz As New ProvDescAdiantQuinz
        Try
            objProvDescAdiantQuinz.Alter(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirProvDescAdiantQuinz(infoProvDesc As ProvDescAdiantQuinzInfo)
        Dim objProvDescAdiantQuinz As New ProvDescAdiantQuinz
        Try
            objProvDescAdiantQuinz.Delete(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the repository already loaded with the matching half-month earnings and deductions,
    ''' so the caller reads rows from it directly.
    ''' </summary>
    Public Function ConsultaProvDescAdiantQuinz(ByVal numCapRH As Integer, ByVal dataFolha As DateTime, Optional ByVal codProvDesc As Integer = 0) As ProvDescAdiantQuinz

        Dim objProvDescAdiantQuinz As New ProvDescAdiantQuinz

        Try

            With objProvDescAdiantQuinz
                .Where.NumCapRH_PdAdQ.Value = numCapRH
                .Where.DataFolha_PdAdQ.Value = dataFolha

                ' Zero, the default, or any negative code leaves the code filter off, so all codes
                ' for that employee and payroll date are returned.
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PdAdQ.Value = codProvDesc
                End If
            End With

            ' The "AND" argument joins the Where conditions set above, so each row must match
            ' every filter that was set.
            objProvDescAdiantQuinz.Query.Load("AND")

            Return objProvDescAdiantQuinz
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Reports through ResultadoExecucao whether the employee has any calculation in the month of
    ''' _DataInicio. Sucesso stays True when nothing is found; otherwise it is set False and two
    ''' messages are added: a header, then the names of the tables that matched.
    ''' </summary>
    Public Function ExisteCalculoFuncionarioEmpresa(_CodigoFuncionario As Integer, _Empresa As Integer, _DataInicio As DateTime) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao With {.Sucesso = True}

        Try
            Dim ExistemRegistrosNasTabelas As String = ""
            ' Each table is compared on the first day of the month, so a date on the 15th matches
            ' rows stored under the 1st of that month.
            _DataInicio = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, _DataInicio)
            Using _Calculo As New Repositorio.Calculo
                _Calculo.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                ' Loads every calculation for the company and employee and filters in memory; each
                ' block below follows the same pattern on its own table and date column.
                If _Calculo.ToList(Of CalculoInfo).Exists(Function(x) (x.DataFolha_Cal = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Cálculo" & vbNewLine
                End If
            End Using

            Using _CalculoMes As New Repositorio.CalculoMes
                _CalculoMes.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                If _CalculoMes.ToList(Of CalculoMesInfo).Exists(Function(x) (x.DataFolha_CalM = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Cálculo Mês" & vbNewLine
                End If
            End Using

            Using _Ferias As New Repositorio.Ferias
                _Ferias.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                If _Ferias.ToList(Of FeriasInfo).Exists(Function(x) (x.DataPgto_Fer = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Férias" & vbNewLine
                End If
            End Using

            Using _DecimoTerceiro As New Repositorio.DecimoTerceiro
                _DecimoTerceiro.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                If _DecimoTerceiro.ToList(Of DecimoTerceiroInfo).Exists(Function(x) (x.DataFolha_DTer = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Décimo Terceiro" & vbNewLine
                End If
            End Using

            Using _AdiantamentoQuinz As New Repositorio.AdiantamentoQuinz
                _AdiantamentoQuinz.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                If _AdiantamentoQuinz.ToList(Of AdiantamentoQuinzInfo).Exists(Function(x) (x.DataFolha_AdQ = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Adiantamento Quinzenal" & vbNewLine
                End If
            End Using

            Using _Rescisao As New Repositorio.Rescisao
                _Rescisao.CarregarPorEmpresaFuncionario(_Empresa, _CodigoFuncionario)

                ' Terminations are matched on their SEFIP date column, not a payroll date column
                ' like the other tables.
                If _Rescisao.ToList(Of RescisaoInfo).Exists(Function(x) (x.DataSefip_Res = _DataInicio)) Then
                    ExistemRegistrosNasTabelas &= " *** Rescisão" & vbNewLine
                End If
            End Using

            ' Example: matches in Cálculo and Férias leave " *** Cálculo" and " *** Férias" on
            ' separate lines, so both become the second message and Sucesso is False.
            If Not String.IsNullOrEmpty(ExistemRegistrosNasTabelas) Then
                resultado.AddMensagem("Existem registros de cálculos para o funcionário nas seguintes tabelas:")
                resultado.AddMensagem(ExistemRegistrosNasTabelas)
                resultado.Sucesso = False
            End If

        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Quoted, comma-separated list of CID codes, passed as the CID filter whenever leaves are
    ''' loaded in this file.
    ''' </summary>
    Public ReadOnly Property GetCID_COVID As String
        Get
            Return "'B342','U049'"
        End Get
    End Property

    Public ReadOnly Property GetMensagemCOVID19 As String
        Get
            Return "Este afastamento possui CID para COVID-19 com dias pagos pela empresa e com direito a dedução. Qualquer alteração poderá gerar impacto na SEFIP, encargos e eSocial/DCTFWeb. Deseja continuar?"
        End Get
    End Property

    ''' <summary>
    ''' Start of the window that COVID_ObterDiasAfastamentoCovidNoMes clips leave start dates to;
    ''' TerminoVigenciaLei13982 is the matching end.
    ''' </summary>
    Public ReadOnly Property InicioVigenciaLei13982 As Date
        Get
            Return #4/2/2020#
        End Get
    End Property

    Public ReadOnly Property TerminoVigenciaLei13982 As Date
        Get
            Return #7/1/2020#
        End Get
    End Property

    ''' <summary>
    ''' Returns the value for the COVID informative event in the month of dtmReferencia, or 0 when
    ''' the employee has no COVID leave in that month or the reference value is 0. The reference
    ''' value is limited so that, added to the COVID-day remuneration already paid in the leave
    ''' months, it stays within the largest INSS limit.
    ''' </summary>
    Public Function COVID_CalculaValorEventoInformativoFolhaResciao(calculoDeOrigem As Byte, NumCapRH As Integer, dtmReferencia As Date, provDesc As Recordset, mesComercial As Boolean, intQtdeDiasMes As Integer, intQtdeDiasAfastamentoPorCOVID As Integer) As Double
        Try
            Dim calculoFolha As New GerLicFunc
            Dim licFunc As New Repositorio.LicFunc

            Dim dtmPrimeiroDiaMes As Date = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtmReferencia)
            Dim dtmMesAfastamentoCalculado As Date
            Dim maiorValorLimiteINSS As Double
            Dim dataAfastamento As Date
            Dim totalDePagamentoDaRubricaPME As Double
            Dim calculoPr As EnProventoDesconto = New EnProventoDesconto

            Dim objProvDescCalcMes As New Repositorio.ProvDescCalc

            Dim calculoInss As New GerCalculoINSS(dtmPrimeiroDiaMes)
            ' The INSS limit is taken for the first day of the reference month, so a leave month's
            ' payments are compared against that month's table.
            maiorValorLimiteINSS = calculoInss.GetMaiorValorLimite

            ' Loads only leaves in the reference month that carry one of the CID codes from
            ' GetCID_COVID.
            licFunc = calculoFolha.RetornarAfastamentosPorPeriodoPorFuncionario(NumCapRH, dtmPrimeiroDiaMes, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtmReferencia), False, "", False, GetCID_COVID)

            If licFunc.RowCount = 0 Then Return 0

            Dim valorReferenciaEventoInformativoFolha As Double = COVID_ValorReferenciaParaEventoInformativo(calculoDeOrigem, NumCapRH, dtmReferencia, provDesc, mesComercial, intQtdeDiasMes, dtmPrimeiroDiaMes, intQtdeDiasAfastamentoPorCOVID)

            If valorReferenciaEventoInformativoFolha = 0 Then Return 0

            While Not licFunc.DefaultView.EOF
                dataAfastamento = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, licFunc.DataIni_LF)
                ' The rubric is read only when a leave's start month differs from the previous
                ' row's. Consecutive leaves starting in the same month are therefore counted once;
                ' the first comparison always differs because the variable starts at the default
                ' Date.
                If dtmMesAfastamentoCalculado <> dataAfastamento Then
                    dtmMesAfastamentoCalculado = dataAfastamento
                    objProvDescCalcMes = RetornaValorRubricaCalculadaNoMes(NumCapRH, dtmMesAfastamentoCalculado, dtmMesAfastamentoCalculado, calculoPr.RemuneracaoDiasAfastamentoCovid19.Codigo)

                    ' Only the value from the current row of the loaded result is added.
                    If objProvDescCalcMes.RowCount > 0 Then totalDePagamentoDaRubricaPME += objProvDescCalcMes.GetColumn("Valor_PDC")
                End If

                licFunc.DefaultView.MoveNext()
            End While

            ' Example: with a limit of 6000, 5000 already paid and a reference of 1500, 6500
            ' exceeds 6000, so the method returns 6000 - 5000 = 1000; with a reference of 800 it
            ' returns 800.
            Return IIf(totalDePagamentoDaRubricaPME + valorReferenciaEventoInformativoFolha <= maiorValorLimiteINSS, valorReferenciaEventoInformativoFolha, maiorValorLimiteINSS - totalDePagamentoDaRubricaPME)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Derives the COVID leave value from what was calculated in dtmDataFolha for the monthly,
    ''' hourly and piece-work leave-day remuneration codes. It returns that value directly for
    ''' calculation type 1. Otherwise, origin 0 adds payroll remuneration and origin 1 adds
    ''' termination remuneration; any other origin ends the function with the Double default of 0.
    ''' </summary>
    Public Function COVID_ValorReferenciaParaEventoInformativo(calculoDeOrigem As Byte, NumCapRH As Integer, dtmReferencia As Date, provDesc As Recordset, mesComercial As Boolean, intQtdeDiasMes As Integer, dtmDataFolha As Date, intQtdeDiasAfastamentoPorCOVID As Integer) As Double
        Try
            Dim _calculoPr As EnProventoDesconto = New EnProventoDesconto
            Dim objProvDescCalcMes As New Repositorio.ProvDescCalc
            ' The three codes are joined with commas, so the lookup below covers all three rubrics
            ' at once.
            Dim listaDeCodigos As String = _calculoPr.RemuneracaoDiasAfastamentoMensalista.Codigo & "," & _calculoPr.RemuneracaoDiasAfastamentoHorista.Codigo & "," & _calculoPr.RemuneracaoDiasAfastamentoTarefa.Codigo
            Dim valorDeCalculoPorAfastamento As Double

            objProvDescCalcMes = RetornaValorRubricaCalculadaNoMes(NumCapRH, dtmDataFolha, dtmDataFolha, listaDeCodigos)

            If objProvDescCalcMes.RowCount = 0 Then Return 0

            ' Daily value times COVID days, from the current row: 3000 over a quantity of 30 with
            ' 10 COVID days gives 100 * 10 = 1000.
            valorDeCalculoPorAfastamento = (objProvDescCalcMes.GetColumn("Valor_PDC") / objProvDescCalcMes.GetColumn("Qtde")) * intQtdeDiasAfastamentoPorCOVID

            ' Reads TipoCalculo_PD from the current record of the Recordset the caller passes in.
            If provDesc.Fields("TipoCalculo_PD").Value = 1 Then Return valorDeCalculoPorAfastamento

            If calculoDeOrigem = 0 Then
                Return COVID_CalculaPorRemuneracaoEventoInformativoNaFolha(NumCapRH, dtmDataFolha, valorDeCalculoPorAfastamento,
                                                                           intQtdeDiasAfastamentoPorCOVID, mesComercial, intQtdeDiasMes, dtmReferencia)
            ElseIf calculoDeOrigem = 1 Then
                Return COVID_CalculaPorRemuneracaoEventoInformativoNaRescisao(NumCapRH, dtmDataFolha, valorDeCalculoPorAfastamento, intQtdeDiasAfastamentoPorCOVID, mesComercial, intQtdeDiasMes, dtmReferencia)
            End If
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds to valorDiasAfastamento a per-day share of each qualifying payroll item, times the
    ''' COVID days. It returns the incoming value unchanged when no item qualifies.
    ''' </summary>
    Private Function COVID_CalculaPorRemuneracaoEventoInformativoNaFolha(numCapRH As Integer, dtmDataFolha As Date, valorDiasAfastamento As Double, qtdeDiasAfastado As Integer, mesComercial As Boolean, intQtdeDiasMes As Integer, dtmReferencia As Date) As Double
        Try
            Dim sb As New StringBuilder
            Dim objProvDescCalcMes As New Repositorio.ProvDescCalc
            Dim MatrizProporcionalidade() As String
            Dim i As Integer
            Dim qtdeDiasAfastadosNoMes As Double
            Dim clsProventoDesconto As New GerProventoDesconto
            Dim intQtdeDiasPagos As Double

            With sb
                ' Company and site come from CapRhEmpresa for the payroll month when a row exists
                ' there, falling back to CapacitacaoRH.
                .AppendLine("SELECT Valor_PDC, CodProvDesc_PDC, DiasTrabDescFolha_PD, dtAdimissao_CapRH")
                .AppendLine("       ,ISNULL(CapRhEmpresa.Empresa_CapEmp,CapacitacaoRH.Empresa_CapRH) AS empresa")
                .AppendLine("       ,ISNULL(CapRhEmpresa.Obra_CapEmp,CapacitacaoRH.Obra_CapRH) AS obra")
                .AppendLine("FROM(")
                ' UNION merges the per-calculation and monthly tables under common column names
                ' and drops rows that are identical in both.
                .AppendLine("       SELECT Valor_PDC, CodESocial_PDC, CodProvDesc_PDC, NumCapRH_PDC, DataFolha_PDC")
                .AppendLine("         FROM ProvDescCalc")
                .AppendLine(String.Format("       WHERE NumCapRH_PDC    = {0}", numCapRH))
                .AppendLine(String.Format("         AND DataFolha_PDC   = {0}", MetodosGerais.FormatarDataBD(dtmDataFolha, False)))
                .AppendLine("     UNION")
                .AppendLine("       SELECT Valor_PDCM AS Valor_PDC, CodESocial_PDCM as CodESocial_PDC, CodProvDesc_PDCM AS CodProvDesc_PDC, NumCapRH_PDCM AS NumCapRH_PDC, DataFolha_PDCM AS DataFolha_PDC")
                .AppendLine("         FROM ProvDescCalcMes")
                .AppendLine(String.Format("       WHERE NumCapRH_PDCM    = {0}", numCapRH))
                .AppendLine(String.Format("         AND DataFolha_PDCM   = {0}", MetodosGerais.FormatarDataBD(dtmDataFolha, False)))
                .AppendLine("      )AS TAB")
                .AppendLine("INNER JOIN VwProvDescTotal")
                .AppendLine("        ON TAB.CodESocial_PDC = VwProvDescTotal.CodESocial_PD")
                ' The join to FixaFunc keeps only codes registered for this employee in that
                ' table.
                .AppendLine("INNER JOIN FixaFunc")
                .AppendLine("        ON FixaFunc.NumCapRH_FF    = TAB.NumCapRH_PDC")
                .AppendLine("       AND FixaFunc.CodProvDesc_FF = TAB.CodProvDesc_PDC")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON TAB.NumCapRH_PDC = CapacitacaoRH.Num_CapRH")
                .AppendLine(" LEFT JOIN CapRhEmpresa")
                .AppendLine("        ON TAB.NumCapRH_PDC  = CapRhEmpresa.NumCapRh_CapEmp")
                .AppendLine("       AND TAB.DataFolha_PDC = CapRhEmpresa.DataFolha_CapEmp")
                .AppendLine("     WHERE VwProvDescTotal.BaseCalculo_PD = 1")
                ' Keeps items with BaseCalculo_PD = 1 whose DiasTrabDescFolha_PD does not have the
                ' 16 bit set.
                .AppendLine("       AND 16 & VwProvDescTotal.DiasTrabDescFolha_PD <> 16 ")
            End With

            objProvDescCalcMes.LoadFromSqlRepository(sb.ToString, Nothing)

            If objProvDescCalcMes.RowCount = 0 Then Return valorDiasAfastamento

            While Not objProvDescCalcMes.DefaultView.EOF
                ' Each item's DiasTrabDescFolha_PD setting is split into entries, and the days not
                ' worked are summed over all entries for that item.
                MatrizProporcionalidade = clsProventoDesconto.MontarDadosProporcionalidade(objProvDescCalcMes.GetColumn("DiasTrabDescFolha_PD"))
                qtdeDiasAfastadosNoMes = 0

                For i = 0 To UBound(MatrizProporcionalidade)
                    ' False marks this as the payroll variant; the termination variant passes True
                    ' in the same position.
                    qtdeDiasAfastadosNoMes += RetornaQtdeDiasNaoTrabalhadosMes(numCapRH, dtmReferencia, objProvDescCalcMes.GetColumn("empresa"), objProvDescCalcMes.GetColumn("obra").ToString, False, mesComercial, MatrizProporcionalidade(i), dtmDataFolha, objProvDescCalcMes.GetColumn("dtAdimissao_CapRH"))
                Next

                'Retorna quantidade de dias trabalhados no mês referência
                intQtdeDiasPagos = intQtdeDiasMes - qtdeDiasAfastadosNoMes

                ' Items are skipped when absences use up the whole month, which also avoids
                ' dividing by zero. Example: 30 days with 10 absent leaves 20 paid days; 2000 / 20
                ' * 10 COVID days adds 1000, rounded to 2 places.
                If intQtdeDiasPagos > 0 Then
                    valorDiasAfastamento += MetodosGerais.ArredN(((objProvDescCalcMes.GetColumn("Valor_PDC") / intQtdeDiasPagos) * qtdeDiasAfastado), 2)
                End If

                objProvDescCalcMes.DefaultView.MoveNext()
            End While

            Return valorDiasAfastamento
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same algorithm as the payroll variant, but the items come from the employee's termination
    ''' entries whose SEFIP month equals dtmDataFolha, using the termination proportionality column.
    ''' </summary>
    Private Function COVID_CalculaPorRemuneracaoEventoInformativoNaRescisao(numCapRH As Integer, dtmDataFolha As Date, valorDiasAfastamento As Double, qtdeDiasAfastado As Integer, mesComercial As Boolean, intQtdeDiasMes As Integer, dtmReferencia As Date) As Double
        Try
            Dim sb As New StringBuilder
            Dim objProvDescRescisao As New Repositorio.ProvDescRescisao
            Dim MatrizProporcionalidade() As String
            Dim i As Integer
            Dim qtdeDiasAfastadosNoMes As Double
            Dim clsProventoDesconto As New GerProventoDesconto
            Dim intQtdeDiasPagos As Double

            With sb
                ' Items are tied to their termination through both the termination number and the
                ' employee, and only rows for numCapRH are kept.
                .AppendLine("    SELECT Valor_PdRes, CodESocial_PdRes, CodProvDesc_PdRes, NumCapRH_PdRes, DiasTrabDescRescisao_PD, dtAdimissao_CapRH")
                .AppendLine("          ,ISNULL(CapRhEmpresa.Empresa_CapEmp,CapacitacaoRH.Empresa_CapRH) AS empresa")
                .AppendLine("          ,ISNULL(CapRhEmpresa.Obra_CapEmp,CapacitacaoRH.Obra_CapRH) AS obra")
                .AppendLine("      FROM ProvDescRescisao")
                .AppendLine("INNER JOIN Rescisao")
                .AppendLine("        ON ProvDescRescisao.NumRes_PdRes     = Rescisao.Num_Res")
                .AppendLine("       AND ProvDescRescisao.NumCapRH_PdRes   = Rescisao.NumCapRH_Res")
                .AppendLine("INNER JOIN VwProvDescTotal")
                .AppendLine("        ON ProvDescRescisao.CodESocial_PdRes = VwProvDescTotal.CodESocial_PD")
                .AppendLine("INNER JOIN FixaFunc")
                .AppendLine("        ON FixaFunc.NumCapRH_FF    = NumCapRH_PdRes")
                .AppendLine("       AND FixaFunc.CodProvDesc_FF = CodProvDesc_PdRes")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
                .AppendLine(" LEFT JOIN CapRhEmpresa")
                .AppendLine("        ON CapRhEmpresa.NumCapRh_CapEmp  = CapacitacaoRH.Num_CapRH")
                ' CapRhEmpresa is matched on the first day of the month of the termination's SEFIP
                ' date, so company and site come from the termination month when available.
                .AppendLine(String.Format("      AND CapRhEmpresa.DataFolha_CapEmp = {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res", False)))
                .AppendLine(String.Format("    WHERE NumCapRH_PdRes    = {0}", numCapRH))
                ' Compares the first day of the month of the SEFIP date with dtmDataFolha;
                ' dtmDataFolha is therefore expected to be a month's first day.
                .AppendLine(String.Format("      AND {0} = {1}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res", False), MetodosGerais.FormatarDataBD(dtmDataFolha, False)))
                .AppendLine("       And VwProvDescTotal.BaseCalculo_PD = 1")
                ' Same filter as the payroll variant: BaseCalculo_PD = 1 and no 16 bit in the
                ' termination proportionality setting.
                .AppendLine("       And 16 & VwProvDescTotal.DiasTrabDescRescisao_PD <> 16")
            End With

            objProvDescRescisao.LoadFromSqlRepository(sb.ToString, Nothing)

            If objProvDescRescisao.RowCount = 0 Then Return valorDiasAfastamento

            While Not objProvDescRescisao.DefaultView.EOF
                MatrizProporcionalidade = clsProventoDesconto.MontarDadosProporcionalidade(objProvDescRescisao.GetColumn("DiasTrabDescRescisao_PD"))
                qtdeDiasAfastadosNoMes = 0

                For i = 0 To UBound(MatrizProporcionalidade)
                    ' True selects the termination variant of the not-worked-days count.
                    qtdeDiasAfastadosNoMes += RetornaQtdeDiasNaoTrabalhadosMes(numCapRH, dtmReferencia, objProvDescRescisao.GetColumn("empresa"), objProvDescRescisao.GetColumn("obra").ToString,
                                                                               True, mesComercial, MatrizProporcionalidade(i), dtmDataFolha, objProvDescRescisao.GetColumn("dtAdimissao_CapRH"))
                Next

                'Retorna quantidade de dias trabalhados no mês referência
                intQtdeDiasPagos = intQtdeDiasMes - qtdeDiasAfastadosNoMes

                ' Example: 30 days with 5 absent leaves 25 paid days; 2500 / 25 * 4 COVID days
                ' adds 400.
                If intQtdeDiasPagos > 0 Then
                    valorDiasAfastamento += MetodosGerais.ArredN(((objProvDescRescisao.GetColumn("Valor_PdRes") / intQtdeDiasPagos) * qtdeDiasAfastado), 2)
                End If

                objProvDescRescisao.DefaultView.MoveNext()
            End While

            Return valorDiasAfastamento
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the days not worked across the employee's COVID leaves in the month of MesFolha, for
    ''' the given company and site. Each leave is clipped to the month and then to the Lei13982
    ''' window; leaves that fail the window check add nothing, and the result is 0 when there are
    ''' none.
    ''' </summary>
    Public Function COVID_ObterDiasAfastamentoCovidNoMes(NumCapRH As Integer, MesFolha As Date, Empresa As Integer, Obra As String) As Double
        Dim _LicFunc As New GerLicFunc
        Dim _RegLicFunc As New Repositorio.LicFunc
        Dim _QtdeDiasAfastados As Double = 0

        Try
            _RegLicFunc = _LicFunc.RetornarAfastamentosPorPeriodoPorFuncionario(NumCapRH, MesFolha, MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, MesFolha), False, "", False, GetCID_COVID)

            If _RegLicFunc.RowCount = 0 Then Return 0

            While Not _RegLicFunc.DefaultView.EOF
                ' A leave that began before MesFolha is counted from MesFolha. Example: a leave
                ' from the 10th of the previous month starts at MesFolha.
                Dim dtmInicio As Date = CDate(IIf(_RegLicFunc.GetColumn("DataIni_LF") < MesFolha, MesFolha, _RegLicFunc.GetColumn("DataIni_LF")))

                Dim dtmTermino As Date
                ' A leave with no return date is treated as running to the end of the month.
                If _RegLicFunc.IsColumnNull("DataRet_LF") Then
                    dtmTermino = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, MesFolha)
                Else
                    dtmTermino = CDate(_RegLicFunc.GetColumn("DataRet_LF"))
                    Dim DataFimMesAtual As Date

                    DataFimMesAtual = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, MesFolha)

                    ' Return dates after the end of the month are cut to the month's last day, so
                    ' only this month's days are counted.
                    If dtmTermino > DataFimMesAtual Then
                        dtmTermino = DataFimMesAtual
                    End If
                End If

                ' Only leaves that pass the window check are counted, and then only the part
                ' inside TerminoVigenciaLei13982 and InicioVigenciaLei13982.
                If COVID_AfastamentoDentroDaVigenciaDaLei13982(dtmInicio, dtmTermino) Then
                    If dtmInicio < InicioVigenciaLei13982 Then
                        dtmInicio = InicioVigenciaLei13982
                    End If

                    If dtmTermino > TerminoVigenciaLei13982 Then
                        dtmTermino = TerminoVigenciaLei13982
                    End If

                    ' The three False flags are passed the same way for every leave, so every
                    ' leave in the loop is counted under the same options.
                    _QtdeDiasAfastados += _LicFunc.RetornarDiasNaoTrabalhadosPorAfastamento_Empresa(NumCapRH, dtmInicio, dtmTermino, Empresa, Obra, False, False, False)
                End If

                _RegLicFunc.DefaultView.MoveNext()
            End While

            Return _QtdeDiasAfastados

        Catch
            Throw
        End Try
    End Function

End Class
