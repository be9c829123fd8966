' For one employee row of the month close, it optionally records a reinstatement history entry,
' then rebuilds the accumulators of a single CalculoFechamentoMesFuncionario instance
' (HorasExtras). Overtime rubricas are summed in parallel, the monthly proventos row is loaded,
' event salary is adjusted, values are clamped to zero and rounded, and falta, atraso and atestado
' occurrences are queued in FichaFuncionarioBulk. The instance is then told to update or insert
' CalculoMedia and CapacitacaoRH. Executar ends by flushing the queued FichaFunc commands first
' and then calling HorasExtras.ExecuteCommands. The same HorasExtras object is reused for every
' row, so each call must reset or overwrite the fields it reads.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers

Public Class CalculoFechamentoMesFuncionarioExecute

    'declara objeto de Histórico de Dissídio
    Private oHistorico As HistoricoReintegrado
    Private TabelaLicencaFuncionarios As LicencaFuncionarios
    Private TabelaRubricasHorasExtra As RubricasHoraExtraAdiconalNoturno
    Private TabelaProventosFuncionarios As ProventosFuncionarios
    Private TabelaProventosDescontosFuncionarios As ProventosDescontoFuncionarios

    Private Rotinas As RotinasGeraisFolha
    Private FichaFuncionario As FichaFuncionarioBulk

    ''' <summary>
    ''' Created once in the constructor and shared by every Executar call, so any accumulator not
    ''' reset in Executar keeps the previous row's value.
    ''' </summary>
    Private HorasExtras As CalculoFechamentoMesFuncionario
    Private strDataPeriodo As DateTime
    Private CboPeriodoText As DateTime
    Private strUsrLogin As String
    ''' <summary>
    ''' Number of decimal places used when Executar rounds every accumulator.
    ''' </summary>
    Private GlobaisGeralFrmtTOTAL_QuantidadeDecimais As Integer

    ''' <summary>
    ''' Only stores the preloaded lookup tables and period values; the helper objects are created
    ''' new for each instance, so FichaFuncionario's queue belongs to this executor alone.
    ''' </summary>
    Public Sub New(ByRef VoHistorico As HistoricoReintegrado, ByRef VTabelaLicencaFuncionarios As LicencaFuncionarios,
                   ByRef VTabelaRubricasHorasExtra As RubricasHoraExtraAdiconalNoturno, ByRef VTabelaProventosFuncionarios As ProventosFuncionarios,
                   ByRef VTabelaProventosDescontosFuncionarios As ProventosDescontoFuncionarios, VGlobaisGeralFrmtTOTAL_QuantidadeDecimais As Integer, VCboPeriodoText As Date, VstrDataPeriodo As Date, VstrUsrLogin As String)

        Me.oHistorico = VoHistorico
        Me.TabelaLicencaFuncionarios = VTabelaLicencaFuncionarios
        Me.TabelaRubricasHorasExtra = VTabelaRubricasHorasExtra
        Me.TabelaProventosFuncionarios = VTabelaProventosFuncionarios
        Me.TabelaProventosDescontosFuncionarios = VTabelaProventosDescontosFuncionarios
        Me.HorasExtras = New CalculoFechamentoMesFuncionario
        Me.CboPeriodoText = VCboPeriodoText
        Me.strDataPeriodo = VstrDataPeriodo
        Me.strUsrLogin = VstrUsrLogin
        Me.GlobaisGeralFrmtTOTAL_QuantidadeDecimais = VGlobaisGeralFrmtTOTAL_QuantidadeDecimais
        Me.Rotinas = New RotinasGeraisFolha
        Me.FichaFuncionario = New FichaFuncionarioBulk
    End Sub

    ''' <summary>
    ''' The row must carry the CapRH, CalM and employee columns read below; the method assumes they
    ''' are present.
    ''' </summary>
    Public Sub Executar(row As DataRow)
        If oHistorico IsNot Nothing Then
            oHistorico.AdicionaReintegradoHistorico(row.Item("Empresa_CapEmp"), strDataPeriodo, row.Item("Num_CapRH"), row.Item("Nome_pes"), row.Item("Cod_Pes"))
        End If

        ' se o funcionário NÃO possui Licença válida no mês (está trabalhando o mês todo)
        'no caso de ter licença, o saldo devedor tem que ser zerado
        If TabelaLicencaFuncionarios.ExisteFuncionarioPeriodo(row.Item("Num_CapRH")) = False Then
            ' This value only lasts when no monthly proventos row exists; otherwise
            ' ValorSaldoDevedor from that row replaces it further down.
            HorasExtras.curValSaldoDev = row.Item("ValSaldoDev_CapRh")
        Else
            HorasExtras.curValSaldoDev = 0
        End If

        ' Reset before the rubrica loop adds into them; without this, one employee's overtime
        ' would carry into the next, because HorasExtras is shared.
        HorasExtras.curAcumExtra = 0
        HorasExtras.dblQtdeExtraAcum = 0
        Dim lstRubricasAcumuladas = TabelaRubricasHorasExtra.GetAcumuladoMesDoFuncionario(row.Item("Num_CapRH"))
        If lstRubricasAcumuladas IsNot Nothing AndAlso lstRubricasAcumuladas.Count > 0 Then
            ' Rubricas are processed concurrently, and PreencheAcumuladoExtra locks HorasExtras so
            ' the additions don't race; since they are only additions and subtractions, the order
            ' has no effect on the total.
            Parallel.ForEach(lstRubricasAcumuladas, Sub(pdcm)
                                                        If pdcm("BaseCalculo_PD") = 5 Then 'Sobre horas extras
                                                            PreencheAcumuladoExtra(pdcm("Tipo_PD"), row.Item("Num_CapRH"), pdcm("Qtde_PDC"), pdcm("Valor_PDC"), pdcm("Porcentual_PD"))
                                                        End If
                                                        ' This test is the exact opposite of the one above,
                                                        ' so each rubrica is added at most once: either its
                                                        ' base is 5, or its HoraExtraDSR_Pd is H or A.
                                                        If pdcm("BaseCalculo_PD") <> 5 Then 'Diferente de Sobre horas extras
                                                            If pdcm("HoraExtraDSR_Pd") = "H" OrElse pdcm("HoraExtraDSR_Pd") = "A" Then
                                                                PreencheAcumuladoExtra(pdcm("Tipo_PD"), row.Item("Num_CapRH"), pdcm("Qtde_PDC"), pdcm("Valor_PDC"), pdcm("Porcentual_PD"))
                                                            End If
                                                        End If
                                                    End Sub)

        End If

        '============ GRAVA OS DADOS DO MOMENTO EM RUBRICAS, PROVENTOS E CAPACITACAO ==============

        Dim rowPD = TabelaProventosFuncionarios.GetValorProventosMesDoFuncionario(row.Item("Num_CapRH"))

        If rowPD IsNot Nothing Then

            HorasExtras.curValSaldoDev = rowPD("ValorSaldoDevedor")
            HorasExtras.curAcumSalario = rowPD("ValAcumSalario")
            HorasExtras.curAcumCOMPLEMENTO = rowPD("ValAcumComplemento")
            HorasExtras.curAcumDSRComissao = rowPD("ValAcumDsrComissao")
            HorasExtras.curAcumDSRTarefa = rowPD("ValAcumDsrTarefa")
            HorasExtras.curAcumDSRExtra = rowPD("ValAcumDsrExtra")
            ' Assigning ValAcumHoraExtra replaces the total built by the rubrica loop; in this
            ' branch only dblQtdeExtraAcum from the loop survives.
            HorasExtras.curAcumExtra = rowPD("ValAcumHoraExtra")
            HorasExtras.curAcumCOMISSAO = rowPD("ValAcumComissao")
            HorasExtras.curAcumTAREFA = rowPD("ValAcumTarefa")

            HorasExtras.curAcumExtra += rowPD("ValAcumExtra")

            ' Only salary type 7 with the EventoSalario flag set takes the event amount that
            ' exceeds the base salary, e.g. an event of 1500 over a base of 1000 gives 500, and
            ' 800 over 1000 gives -200, clamped to 0.
            If row.Item("TipoSal_CapRH") = 7 AndAlso rowPD("EventoSalario") = 1 Then
                HorasExtras.curAcumEventoSalario = rowPD("ValAcumEventoSalario") - row.Item("ValSalBase_CalM")
                'se o valor acumulado de evento salário for menor que zero (negativo)
                If HorasExtras.curAcumEventoSalario < 0 Then
                    HorasExtras.curAcumEventoSalario = 0
                End If

                ' The full event amount is removed from the flagged accumulator, clamped at 0, and
                ' only the excess over base is added back, e.g. tarefa 2000, event 1500, base
                ' 1000: 2000-1500=500, then 500+500=1000; only the first flag found (tarefa,
                ' comissão, HE) is applied.
                If rowPD("EventoSalarioTarefa") = 1 Then
                    HorasExtras.curAcumTAREFA -= rowPD("ValAcumEventoSalario")
                    If HorasExtras.curAcumTAREFA < 0 Then
                        HorasExtras.curAcumTAREFA = 0
                    End If
                    HorasExtras.curAcumTAREFA = HorasExtras.curAcumTAREFA + HorasExtras.curAcumEventoSalario

                ElseIf rowPD("EventoSalarioComissao") = 1 Then
                    HorasExtras.curAcumCOMISSAO -= rowPD("ValAcumEventoSalario")
                    If HorasExtras.curAcumCOMISSAO < 0 Then
                        HorasExtras.curAcumCOMISSAO = 0
                    End If
                    HorasExtras.curAcumCOMISSAO = HorasExtras.curAcumCOMISSAO + HorasExtras.curAcumEventoSalario

                ElseIf rowPD("EventoSalarioHE") = 1 Then
                    HorasExtras.curAcumExtra -= rowPD("ValAcumEventoSalario")
                    If HorasExtras.curAcumExtra < 0 Then
                        HorasExtras.curAcumExtra = 0
                    End If
                    HorasExtras.curAcumExtra = HorasExtras.curAcumExtra + HorasExtras.curAcumEventoSalario
                End If
            End If


            HorasExtras.curAcumFERIAS = rowPD("ValAcumFerias")
            HorasExtras.cur13Acum = rowPD("ValAcum13")

            ' Option 0 queues FichaFunc inserts for this employee's falta, atraso and atestado
            ' discounts; it runs only when a proventos row exists.
            AtualizaOcorrencias(0, row.Item("CodPesSind_CapRh"), row.Item("Num_CapRH"), row.Item("Empresa_CapEmp"))

        Else
            ' curAcumExtra, dblQtdeExtraAcum and curValSaldoDev keep what was computed above, and
            ' curAcumDSR and curAcumEventoSalario are not assigned here, so they hold whatever
            ' HorasExtras already had.
            HorasExtras.curAcumSalario = 0
            HorasExtras.curAcumCOMPLEMENTO = 0
            HorasExtras.curAcumDSRComissao = 0
            HorasExtras.curAcumDSRTarefa = 0
            HorasExtras.curAcumDSRExtra = 0
            HorasExtras.curAcumCOMISSAO = 0
            HorasExtras.curAcumTAREFA = 0
            HorasExtras.curAcumFERIAS = 0
            HorasExtras.cur13Acum = 0
        End If

        ' Every accumulator is clamped at zero before rounding, which covers negative stored
        ' values and rubrica loops where subtractions outweighed additions.
        If HorasExtras.cur13Acum < 0 Then
            HorasExtras.cur13Acum = 0
        End If

        If HorasExtras.curAcumCOMISSAO < 0 Then
            HorasExtras.curAcumCOMISSAO = 0
        End If

        If HorasExtras.curAcumCOMPLEMENTO < 0 Then
            HorasExtras.curAcumCOMPLEMENTO = 0
        End If

        If HorasExtras.curAcumDSR < 0 Then
            HorasExtras.curAcumDSR = 0
        End If

        If HorasExtras.curAcumDSRComissao < 0 Then
            HorasExtras.curAcumDSRComissao = 0
        End If

        If HorasExtras.curAcumDSRExtra < 0 Then
            HorasExtras.curAcumDSRExtra = 0
        End If

        If HorasExtras.curAcumDSRTarefa < 0 Then
            HorasExtras.curAcumDSRTarefa = 0
        End If

        If HorasExtras.curAcumExtra < 0 Then
            HorasExtras.curAcumExtra = 0
        End If

        If HorasExtras.curAcumFERIAS < 0 Then
            HorasExtras.curAcumFERIAS = 0
        End If

        If HorasExtras.curAcumSalario < 0 Then
            HorasExtras.curAcumSalario = 0
        End If

        If HorasExtras.curAcumTAREFA < 0 Then
            HorasExtras.curAcumTAREFA = 0
        End If

        ' Math.Round with a decimal count uses banker's rounding by default, so with 2 decimals
        ' 10.125 becomes 10.12 and 10.135 becomes 10.14.
        HorasExtras.cur13Acum = Math.Round(HorasExtras.cur13Acum, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumCOMISSAO = Math.Round(HorasExtras.curAcumCOMISSAO, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumCOMPLEMENTO = Math.Round(HorasExtras.curAcumCOMPLEMENTO, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumDSR = Math.Round(HorasExtras.curAcumDSR, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumDSRComissao = Math.Round(HorasExtras.curAcumDSRComissao, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumDSRExtra = Math.Round(HorasExtras.curAcumDSRExtra, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumDSRTarefa = Math.Round(HorasExtras.curAcumDSRTarefa, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumExtra = Math.Round(HorasExtras.curAcumExtra, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumFERIAS = Math.Round(HorasExtras.curAcumFERIAS, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumSalario = Math.Round(HorasExtras.curAcumSalario, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)
        HorasExtras.curAcumTAREFA = Math.Round(HorasExtras.curAcumTAREFA, GlobaisGeralFrmtTOTAL_QuantidadeDecimais)

        'FALTA DO FUNCIONÁRIO
        HorasExtras.dblQtdeFalta = row.Item("NumFalta_CalM")
        ' Falta and overtime quantities come straight from the row, with no clamping or rounding.
        HorasExtras.dblQtdeExtra = row.Item("QtdeHExtra_CalM")
        '============ FIM ============
        '============ GRAVA OS DADOS DO MOMENTO EM RUBRICAS, PROVENTOS E CAPACITACAO ==============

        If Not rowPD Is Nothing Then
            'Somente atualiza CalculoMédia se existir Proventos mensais no CálculoMedia
            If ExisteCalculoMedia(Me.strDataPeriodo, row.Item("Num_CapRH")) Then
                ' Update is chosen when a CalculoMedia row joined to this period's Calculo already
                ' exists, and insert otherwise.
                HorasExtras.AlterarCalculoMedia(row.Item("Num_CapRH"), Me.strDataPeriodo)
            Else
                HorasExtras.InserirCalculoMedia(row.Item("Num_CapRH"), Me.strDataPeriodo)
            End If
        Else
            ' Without a monthly proventos row, the CalculoMedia write goes through
            ' DeletarInserirCalculoMedia whatever already exists.
            HorasExtras.DeletarInserirCalculoMedia(row.Item("Num_CapRH"), Me.strDataPeriodo)
        End If

        'ATUALIZA MESES OBRA E DEMAIS ACUMULADORES
        HorasExtras.AlterarCapacitacaoRH(row.Item("Num_CapRH"), row, CboPeriodoText)


        ' FichaFunc inserts queued by AtualizaOcorrencias are flushed before
        ' HorasExtras.ExecuteCommands, once per employee row.
        FichaFuncionario.ExecuteCommands()
        HorasExtras.ExecuteCommands()
    End Sub
    ''' <summary>
    ''' True when at least one CapRHEmpresa row joins to both Calculo and CalculoMedia for the
    ''' period and employee; the parameter shares its name with the field, and Executar passes the
    ''' field.
    ''' </summary>
    Private Function ExisteCalculoMedia(strDataPeriodo As DateTime, Num_CapRH As Integer) As Boolean
        Dim sql = New StringBuilder
        Dim LicFunc = New Repositorio.LicFunc

        sql.Append("SELECT * FROM CapRHEmpresa ")
        sql.Append("INNER JOIN Calculo ON Calculo.NumCapRH_Cal = NumCapRH_CapEmp AND Calculo.DataFolha_Cal = DataFolha_CapEmp AND Calculo.Empresa_Cal = Empresa_CapEmp AND Calculo.Obra_Cal = CapRhEmpresa.Obra_CapEmp ")
        sql.Append("INNER JOIN CalculoMedia ON NumCapRH_Cal = NumCapRH_CMedia AND DataFolha_Cal = DataFolha_CMedia ")
        ' The date goes through MetodosGerais.FormatarDataBD, and Num_CapRH is an Integer, so both
        ' are written as literals instead of parameters.
        sql.AppendFormat("WHERE DataFolha_Cal = {0} ", MetodosGerais.FormatarDataBD(strDataPeriodo, False))
        sql.AppendFormat("  AND NumCapRH_Cal = {0} ", Num_CapRH)

        ' The record set's EOF is false exactly when the query returned a row; LicFunc serves only
        ' to run the SQL.
        Return LicFunc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0).EOF = False
    End Function


    ''' <summary>
    ''' Called from the Parallel.ForEach workers in Executar; the lock on the shared HorasExtras
    ''' serialises each read-modify-write, e.g. a P rubrica of 300 and a discount of 100 add 200,
    ''' and both quantities are added whatever the type.
    ''' </summary>
    Private Sub PreencheAcumuladoExtra(ByVal strTipo As String, ByVal lngNumCapRH As Long, ByVal dblQtdePDCM As Double, ByVal dblValorPDCM As Double, ByVal dblPorcentualPD As Double)
        SyncLock HorasExtras
            Select Case strTipo
                Case "P"
                    HorasExtras.curAcumExtra += dblValorPDCM
                Case Else
                    HorasExtras.curAcumExtra -= dblValorPDCM
            End Select

            HorasExtras.dblQtdeExtraAcum += dblQtdePDCM
        End SyncLock
    End Sub

    ''' <summary>
    ''' Looks up the sindicato by its code (Nothing or DBNull becomes 0) and uses its falta and
    ''' atraso codes to fetch the discount rubricas. Each one is mapped to an occurrence type: falta
    ''' 5, atraso 6, code 239 to 32. Any other code keeps type 0 with empty text.
    ''' </summary>
    Private Sub AtualizaOcorrencias(ByVal bytOpcao As Byte, ByVal CodPesSind_CapRh As Object, ByVal strCapRH As String, ByVal strEmpresa As String)
        Dim RotinasProv As DTOSindicato
        Dim SindicatoAcessoBD = New GerSindicato

        RotinasProv = SindicatoAcessoBD.RetornarDadosSindicato(IIf(CodPesSind_CapRh Is Nothing OrElse IsDBNull(CodPesSind_CapRh), 0, CodPesSind_CapRh))

        Dim lstProvDescontos = TabelaProventosDescontosFuncionarios.GetValorDescontosMesDoFuncionario(strCapRH, strEmpresa, RotinasProv.StrConsPD_Faltas, RotinasProv.StrConsPD_FaltasAtras)

        If lstProvDescontos IsNot Nothing AndAlso lstProvDescontos.Count > 0 Then

            For Each pdcm In lstProvDescontos
                Dim lngNumFicha As Integer
                Dim bytTipoOcorrencia As Integer = 0
                Dim strOcorrencia As String = ""

                Select Case pdcm("CodProvDesc_PDC")
                    Case RotinasProv.StrConsPD_Faltas
                        bytTipoOcorrencia = 5
                        strOcorrencia = "FALTA"
                    Case RotinasProv.StrConsPD_FaltasAtras
                        bytTipoOcorrencia = 6
                        strOcorrencia = "ATRASO"
                    Case 239 'Atestado Médico
                        bytTipoOcorrencia = 32
                        strOcorrencia = "ATESTADO MÉDICO"
                End Select

                ' Fetched for each rubrica, before anything is flushed; with option 1 it is
                ' reduced by one so the delete targets the last ficha already numbered.
                lngNumFicha = Rotinas.BuscaNumFichaFunc(pdcm("NumCapRH_PDC"), bytTipoOcorrencia)
                'se for estorno subtrai o último indice
                If bytOpcao = 1 Then
                    lngNumFicha -= 1
                End If

                ' Option 0 queues an insert with Sefip and CAGED/RAIS set to 1 and empty dates and
                ' observations, which FichaFuncionarioBulk stores as DBNull; option 1 queues a
                ' delete; other values do nothing.
                Select Case bytOpcao
                    Case 0
                        FichaFuncionario.Inserir(pdcm("NumCapRH_PDC"), lngNumFicha,
                                                 pdcm("DataFolha_PDC"), bytTipoOcorrencia,
                                                 strUsrLogin, strOcorrencia, "",
                                                 1, "", 1)

                    Case 1
                        FichaFuncionario.Excluir(pdcm("NumCapRH_PDC"), bytTipoOcorrencia, lngNumFicha, pdcm("DataFolha_PDC"))

                End Select
            Next
        End If


    End Sub

End Class
