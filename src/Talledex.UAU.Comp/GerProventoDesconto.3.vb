' Keeps the history rows for company and employee earnings and deductions in line with confirmed
' eSocial events and with general-settings changes, and loads employee earnings and deductions
' together with their related lookups. The event routines read CodProvDesc_PD from the current row
' of a recordset and fetch either the live record or a stored history row. They then stamp it with
' the event's action, sequence number, company and the logged-in user, and pass it to the history
' writers of the class. The general-settings routine compares allocation values to choose whether
' to extend an earlier history row, overwrite the open month's row or insert a new one, and
' afterwards deletes history rows from a cutoff date on. Each routine passes exceptions on to its
' caller.
Option Explicit On
Imports Talledex.UAU.Comp.Builders
Imports Talledex.UAU.Comp.Builders.Interfaces
Imports Talledex.UAU.Comp.Interfaces
Imports Talledex.UAU.Comp.Models
Imports Newtonsoft.Json.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Pessoas
Imports Talledex.UAU.Repositorio

Partial Public Class GerProventoDesconto


#Region "Métodos"

#Region "Métodos Privados"

#End Region

#End Region

    ''' <summary>
    ''' Writes a new company-level history row built from the current ProvDescEmp record after an
    ''' eSocial event; the lookup key comes from the recordset's current row plus the event's
    ''' company.
    ''' </summary>
    Private Function InserirHistoricoProvDescEmpESocialAposEvento(ByVal rs As UAUADODB.Recordset, ByVal eventoConf As EventoConfirmadoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim retExec As New ResultadoExecucao
            ' Stays False only when the recordset is empty, in which case nothing is written.
            retExec.Sucesso = False

            If rs.RecordCount > 0 Then
                Dim provDescEmp As New ProvDescEmp
                Dim histProvDescEmpInfo As New HistoricoProvDescEmpInfo
                provDescEmp = ConsultarProventosDescontosEmpresaPorChave(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc)
                ' The history row starts as a copy of the live company record, so every value not
                ' overwritten below matches the record as it stands now.
                histProvDescEmpInfo = CopiaProvDescEmpParaHistoricoProvDescEmp(provDescEmp.GetInfoData)
                With histProvDescEmpInfo
                    .Acao_PDEmp = eventoConf.AcaoEvento_evtc
                    .CodEvento_PDEmp = eventoConf.NumSeq_evtc
                    .CodEmp_PDEmp = eventoConf.CodEmp_evtc
                    .UsrAlt_PDEmp = usuarioLogado
                    ' The history start is the moment of writing, not the event's DataInicio_evtc,
                    ' and the end date is cleared so the row is left open.
                    .DataInicio_PDEmp = Now
                    .SetColumnNull(.ColumnNames.DataTermino_PDEmp)
                    .TipoHistorico_PDEmp = False
                    retExec = GravarHistProvDescEmpresaESocial(histProvDescEmpInfo)
                End With
                ' Sucesso is forced to True after the write, overriding whatever
                ' GravarHistProvDescEmpresaESocial put in retExec, so the caller sees success
                ' whenever the recordset had rows.
                retExec.Sucesso = True
            End If
            Return retExec

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Updates an employee history row after an exclusion event, choosing which row to stamp by
    ''' comparing the latest history row with the event's start date.
    ''' </summary>
    Private Function AjustarHistoricoProvDescFuncESocialAposEventoExclusao(ByVal rs As UAUADODB.Recordset, ByVal eventoConf As EventoConfirmadoInfo, ByVal numCapRH As Integer, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim retExec As New ResultadoExecucao
            Dim histProvDescFuncInfo As New HistoricoProvDescFuncInfo
            Dim histProvDescFunc As New HistoricoProvDescFunc
            retExec.Sucesso = False

            If rs.RecordCount > 0 Then
                ' Fetches the latest history row for this code, employee and company, counting all
                ' rows, so that its start date and action can be checked.
                histProvDescFuncInfo = ConsultarUltimoHistoricoProvDescFuncionarioESocial(rs.Fields("CodProvDesc_PD").Value, numCapRH, eventoConf.CodEmp_evtc)
                ' Both conditions must hold to take this branch: the latest row starts exactly on
                ' the event's DataInicio_evtc and its action code is not 3. Otherwise the row
                ' matching the event's start date is used instead.
                If histProvDescFuncInfo.InicioValidade_PDFunc = eventoConf.DataInicio_evtc And Not (histProvDescFuncInfo.Acao_PDFunc = 3) Then
                    ' Reloads the latest row through the variant that leaves out excluded rows, so
                    ' the row stamped here can differ from the one just tested.
                    histProvDescFuncInfo = ConsultarUltimoHistoricoProvDescFuncionarioESocialSemExcluidos(rs.Fields("CodProvDesc_PD").Value, numCapRH, eventoConf.CodEmp_evtc)
                    With histProvDescFuncInfo
                        .CodEmp_PDFunc = eventoConf.CodEmp_evtc
                        .Acao_PDFunc = eventoConf.AcaoEvento_evtc
                        .UsrAlt_PDFunc = usuarioLogado
                        .NumCapRH_PDFunc = numCapRH
                        .CodEvento_PDFunc = eventoConf.NumSeq_evtc
                        retExec = GravarHistProvDescFuncionarioESocial(histProvDescFuncInfo)
                    End With
                Else
                    ' GetInfoData is called on the query result directly, with no RowCount check
                    ' of the kind done in AlteraHistoricoProvDescFuncESocialAposEvento.
                    histProvDescFuncInfo = ConsultarHistProvDescFuncionarioEsocialPorDataInicioValidade(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc, numCapRH, eventoConf.DataInicio_evtc).GetInfoData
                    With histProvDescFuncInfo
                        .CodEmp_PDFunc = eventoConf.CodEmp_evtc
                        .Acao_PDFunc = eventoConf.AcaoEvento_evtc
                        .UsrAlt_PDFunc = usuarioLogado
                        .NumCapRH_PDFunc = numCapRH
                        .CodEvento_PDFunc = eventoConf.NumSeq_evtc
                        retExec = GravarHistProvDescFuncionarioESocial(histProvDescFuncInfo)
                    End With
                End If
                ' As in the other event routines, success is reported whenever the recordset had
                ' rows, whatever the writer returned.
                retExec.Sucesso = True
            End If
            Return retExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records an employee history row for an alteration event, reusing the history row that
    ''' already starts on the event's date if there is one, or else copying the live record.
    ''' </summary>
    Private Function AlteraHistoricoProvDescFuncESocialAposEvento(ByVal rs As UAUADODB.Recordset, ByVal eventoConf As EventoConfirmadoInfo, ByVal numCapRH As Integer, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim retExec As New ResultadoExecucao
            Dim histProvDescFuncInfo As New HistoricoProvDescFuncInfo
            Dim histProvDescFunc As New HistoricoProvDescFunc
            Dim provDescFunc As New ProvDescFunc
            retExec.Sucesso = False

            If rs.RecordCount > 0 Then

                ' The live record is always loaded, although it is only used when no history row
                ' starts on the event's date.
                provDescFunc = ConsultarProvDescFuncPorChave(rs.Fields("CodProvDesc_PD").Value, numCapRH, eventoConf.CodEmp_evtc)
                histProvDescFunc = ConsultarHistProvDescFuncionarioEsocialPorDataInicioValidade(rs.Fields("CodProvDesc_PD").Value, eventoConf.CodEmp_evtc, numCapRH, eventoConf.DataInicio_evtc)
                ' With RowCount > 0 an existing row for that exact start date is restamped; for
                ' example, an event dated the first of a month reuses a row whose start is that
                ' same day. With no match, a new history row is built from the live record.
                If histProvDescFunc.RowCount > 0 Then
                    histProvDescFuncInfo = histProvDescFunc.GetInfoData
                Else
                    histProvDescFuncInfo = CopiaProvDescFuncParaHistoricoProvDescFunc(provDescFunc.GetInfoData)
                End If
                With histProvDescFuncInfo
                    ' Unlike the insert routines, the start date comes from the event, which keeps
                    ' the row aligned with the date looked up above.
                    .DataInicio_PDFunc = eventoConf.DataInicio_evtc
                    .Acao_PDFunc = eventoConf.AcaoEvento_evtc
                    .UsrAlt_PDFunc = usuarioLogado
                    .NumCapRH_PDFunc = numCapRH
                    .CodEvento_PDFunc = eventoConf.NumSeq_evtc
                    retExec = GravarHistProvDescFuncionarioESocial(histProvDescFuncInfo)
                End With
                retExec.Sucesso = True
            End If
            Return retExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reconciles the employee history with a general-settings change for the open month
    ''' (mesAberto). It builds the candidate row, then extends, overwrites or inserts depending on
    ''' the rows around that month, and finally deletes rows from a cutoff date onward.
    ''' </summary>
    Private Function AlterarHistoricoProvDescFuncConfigGerais(ByVal proventoDesconto As ProvDescFuncInfo, ByVal mesAberto As Date, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim retExec As New ResultadoExecucao
            Dim histProvDescFuncInfo As New HistoricoProvDescFuncInfo
            Dim histProvDescFuncInfoAux As New HistoricoProvDescFuncInfo
            Dim histProvDescFuncUltimo As New HistoricoProvDescFuncInfo
            Dim histProvDescFuncInfoAntesMesAberto As New HistoricoProvDescFuncInfo
            Dim numCapFunc As String = ""
            retExec.Sucesso = False

            ' Builds the candidate history row from the live record; the 2 and mesAberto are
            ' passed through as given.
            histProvDescFuncInfo = PreencherInfoHistoricoProvDescFuncConfigGerais(proventoDesconto, 2, mesAberto, usuarioLogado)
            ' histProvDescFuncInfoAux is the latest row that starts in the open month, or Nothing
            ' when there is none; its presence picks between the two main branches below.
            histProvDescFuncInfoAux = ConsultarUltimoHistoricoProvDescFuncionarioPorDataInicio(proventoDesconto.CodProvDesc_PDFunc.ToString(), proventoDesconto.CodEmp_PDFunc, proventoDesconto.NumCapRH_PDFunc, 1, mesAberto)
            histProvDescFuncUltimo = ConsultarUltimoHistoricoProvDescFuncionario(proventoDesconto.CodProvDesc_PDFunc.ToString(), proventoDesconto.CodEmp_PDFunc, proventoDesconto.NumCapRH_PDFunc, 1)

            Dim seExisteHist As Integer
            If Not histProvDescFuncInfo Is Nothing Then
                ' Collects the employees with a calculation affected by this change; the value is
                ' returned in CampoValidado only when control reaches the end of the method.
                numCapFunc = RetornarNumCapFuncionariosComCalculoPorEvento(histProvDescFuncInfo.CodProvDesc_PDFunc, histProvDescFuncInfo.DataInicio_PDFunc, histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.NumCapRH_PDFunc)
                If Not histProvDescFuncInfoAux Is Nothing Then
                    ' The comparison result drives the flow: 1 ends early with success and an
                    ' empty CampoValidado, 2 fails because the open-month row already holds the
                    ' same allocation, and any other value goes on to merge or overwrite.
                    seExisteHist = SeNovoHistProvDescFuncDeAlocacaoDiferenteDoAnterior(histProvDescFuncInfo, histProvDescFuncInfoAux, histProvDescFuncUltimo)
                    If seExisteHist = 1 Then
                        retExec.Sucesso = True
                        Return retExec
                    ElseIf seExisteHist = 2 Then
                        retExec.Sucesso = False
                        retExec.AddMensagem("Os novos valores dos campos de alocação são iguais aos valores do histórico do mês aberto. ")
                        numCapFunc = ""
                        Return retExec
                    Else
                        ' Looks up the row in force before the open month, to see whether the new
                        ' values can simply continue it.
                        histProvDescFuncInfoAntesMesAberto = ConsultarUltimoHistoricoProvDescFuncionarioAnteriorDataInicio(proventoDesconto.CodProvDesc_PDFunc.ToString(), proventoDesconto.CodEmp_PDFunc, proventoDesconto.NumCapRH_PDFunc, 1, mesAberto)
                        If Not histProvDescFuncInfoAntesMesAberto Is Nothing Then
                            ' A result of 2 means the new values equal the earlier row. That row
                            ' is then taken over (same Num and start date, end cleared), so one
                            ' row covers the period and the open-month row falls to the deletion
                            ' below.
                            If SeNovoHistProvDescFuncDeAlocacaoDiferenteDoAnterior(histProvDescFuncInfo, histProvDescFuncInfoAntesMesAberto, Nothing) = 2 Then
                                With histProvDescFuncInfo
                                    .Num_PDFunc = histProvDescFuncInfoAntesMesAberto.Num_PDFunc
                                    .DataInicio_PDFunc = histProvDescFuncInfoAntesMesAberto.DataInicio_PDFunc
                                    .SetColumnNull(.ColumnNames.DataTermino_PDFunc)
                                    .DataCad_PDFunc = histProvDescFuncInfoAntesMesAberto.DataCad_PDFunc
                                    .UsrCad_PDFunc = histProvDescFuncInfoAntesMesAberto.UsrCad_PDFunc
                                    .DataAlt_PDFunc = Date.Now
                                    .UsrAlt_PDFunc = usuarioLogado
                                    Using historicoProvDescFunc As New HistoricoProvDescFunc
                                        historicoProvDescFunc.Alter(histProvDescFuncInfo)
                                    End Using
                                End With
                                ' Deletes rows starting one month or more after the kept start
                                ' date. For example, a row kept from the first of January gives a
                                ' cutoff of the first of February, which removes the later
                                ' open-month row.
                                retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc, histProvDescFuncInfo.NumCapRH_PDFunc, 1, DateAdd("M", 1, histProvDescFuncInfo.DataInicio_PDFunc))
                            Else
                                ' The values differ, so the earlier row is closed one month before
                                ' mesAberto (an open month starting on the first of May closes it
                                ' on the first of April). The open-month row is then overwritten
                                ' with the new values.
                                histProvDescFuncInfoAntesMesAberto.DataTermino_PDFunc = DateAdd("M", -1, mesAberto)
                                histProvDescFuncInfoAntesMesAberto.DataAlt_PDFunc = Date.Now
                                histProvDescFuncInfoAntesMesAberto.UsrAlt_PDFunc = usuarioLogado
                                Using histProvDescFunc As New HistoricoProvDescFunc
                                    histProvDescFunc.Alter(histProvDescFuncInfoAntesMesAberto)
                                End Using
                                With histProvDescFuncInfo
                                    ' Keeps the open-month row's Num and original creation data,
                                    ' so Alter updates that row in place instead of adding a new
                                    ' one.
                                    .Num_PDFunc = histProvDescFuncInfoAux.Num_PDFunc
                                    .SetColumnNull(.ColumnNames.DataTermino_PDFunc)
                                    .DataCad_PDFunc = histProvDescFuncInfoAux.DataCad_PDFunc
                                    .UsrCad_PDFunc = histProvDescFuncInfoAux.UsrCad_PDFunc
                                    .DataAlt_PDFunc = Date.Now
                                    .UsrAlt_PDFunc = usuarioLogado
                                    Using historicoProvDescFunc As New HistoricoProvDescFunc
                                        historicoProvDescFunc.Alter(histProvDescFuncInfo)
                                    End Using
                                End With
                                ' Removes any rows that start after the overwritten open-month
                                ' row, so it is left as the last one.
                                retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc, histProvDescFuncInfo.NumCapRH_PDFunc, 1, DateAdd("M", 1, histProvDescFuncInfo.DataInicio_PDFunc))
                            End If
                        Else
                            ' With no earlier row to close or extend, the open-month row is simply
                            ' overwritten in place and later rows are deleted.
                            With histProvDescFuncInfo
                                .Num_PDFunc = histProvDescFuncInfoAux.Num_PDFunc
                                .SetColumnNull(.ColumnNames.DataTermino_PDFunc)
                                .DataCad_PDFunc = histProvDescFuncInfoAux.DataCad_PDFunc
                                .UsrCad_PDFunc = histProvDescFuncInfoAux.UsrCad_PDFunc
                                .DataAlt_PDFunc = Date.Now
                                .UsrAlt_PDFunc = usuarioLogado
                                Using historicoProvDescFunc As New HistoricoProvDescFunc
                                    historicoProvDescFunc.Alter(histProvDescFuncInfo)
                                End Using
                            End With
                            retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc, histProvDescFuncInfo.NumCapRH_PDFunc, 1, DateAdd("M", 1, histProvDescFuncInfo.DataInicio_PDFunc))
                        End If
                    End If
                Else
                    ' No row starts in the open month, so the decision is made against the row in
                    ' force before it, which is passed both as the previous row and as the latest
                    ' row.
                    histProvDescFuncInfoAntesMesAberto = ConsultarUltimoHistoricoProvDescFuncionarioAnteriorDataInicio(proventoDesconto.CodProvDesc_PDFunc.ToString(), proventoDesconto.CodEmp_PDFunc, proventoDesconto.NumCapRH_PDFunc, 1, mesAberto)
                    If Not histProvDescFuncInfoAntesMesAberto Is Nothing Then
                        seExisteHist = SeNovoHistProvDescFuncDeAlocacaoDiferenteDoAnterior(histProvDescFuncInfo, histProvDescFuncInfoAntesMesAberto, histProvDescFuncInfoAntesMesAberto)
                        If seExisteHist = 1 Then
                            retExec.Sucesso = True
                            Return retExec
                        ElseIf seExisteHist = 2 Then
                            ' The same values as the earlier row: that row is extended by taking
                            ' over its Num and start date and clearing its end, so no new row is
                            ' inserted.
                            With histProvDescFuncInfo
                                .Num_PDFunc = histProvDescFuncInfoAntesMesAberto.Num_PDFunc
                                .DataInicio_PDFunc = histProvDescFuncInfoAntesMesAberto.DataInicio_PDFunc
                                .SetColumnNull(.ColumnNames.DataTermino_PDFunc)
                                .DataCad_PDFunc = histProvDescFuncInfoAntesMesAberto.DataCad_PDFunc
                                .UsrCad_PDFunc = histProvDescFuncInfoAntesMesAberto.UsrCad_PDFunc
                                .DataAlt_PDFunc = Date.Now
                                .UsrAlt_PDFunc = usuarioLogado
                                Using historicoProvDescFunc As New HistoricoProvDescFunc
                                    historicoProvDescFunc.Alter(histProvDescFuncInfo)
                                End Using
                            End With
                            retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc, histProvDescFuncInfo.NumCapRH_PDFunc, 1, DateAdd("M", 1, histProvDescFuncInfo.DataInicio_PDFunc))
                        Else
                            ' Different values: the earlier row is closed one month before
                            ' mesAberto, and a new row is inserted after clearing any rows from
                            ' the new start date on.
                            histProvDescFuncInfoAntesMesAberto.DataTermino_PDFunc = DateAdd("M", -1, mesAberto)
                            histProvDescFuncInfoAntesMesAberto.DataAlt_PDFunc = Date.Now
                            histProvDescFuncInfoAntesMesAberto.UsrAlt_PDFunc = usuarioLogado
                            Using histProvDescFunc As New HistoricoProvDescFunc
                                histProvDescFunc.Alter(histProvDescFuncInfoAntesMesAberto)
                            End Using

                            ' The cutoff here is the new row's own start date, not one month
                            ' later, so a row already on that date is removed before the Insert
                            ' and the two do not overlap.
                            retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc,
                                            histProvDescFuncInfo.NumCapRH_PDFunc, 1, histProvDescFuncInfo.DataInicio_PDFunc)
                            Using historicoProvDescFunc As New HistoricoProvDescFunc
                                historicoProvDescFunc.Insert(histProvDescFuncInfo)
                            End Using
                        End If
                    Else
                        ' With no history at all before the open month, any rows from the new
                        ' start date on are cleared and the candidate is inserted as a new row.
                        retExec = ExcluirHistoricoProvDescFuncionarioIgualOuMaiorData(histProvDescFuncInfo.CodEmp_PDFunc, histProvDescFuncInfo.CodProvDesc_PDFunc,
                                    histProvDescFuncInfo.NumCapRH_PDFunc, 1, histProvDescFuncInfo.DataInicio_PDFunc)
                        Using historicoProvDescFunc As New HistoricoProvDescFunc
                            historicoProvDescFunc.Insert(histProvDescFuncInfo)
                        End Using
                    End If
                End If
            End If
            ' Success is set here whatever the deletion returned. When the candidate row is
            ' Nothing, the method still returns success with an empty CampoValidado.
            retExec.Sucesso = True
            retExec.CampoValidado = numCapFunc
            Return retExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes a new employee-level history row built from the live ProvDescFunc record after an
    ''' eSocial event; it mirrors the company version above.
    ''' </summary>
    Private Function InserirHistoricoProvDescFuncESocialAposEvento(ByVal rs As UAUADODB.Recordset, ByVal eventoConf As EventoConfirmadoInfo, ByVal numCapRH As Integer, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim retExec As New ResultadoExecucao
            retExec.Sucesso = False

            If rs.RecordCount > 0 Then
                Dim provDescFunc As New ProvDescFunc
                Dim histProvDescFuncInfo As New HistoricoProvDescFuncInfo
                ' The lookup uses NumCapRH_PDFunc from the recordset, while the history row below
                ' is stamped with the numCapRH parameter, so the two are expected to name the same
                ' employee.
                provDescFunc = ConsultarProventosDescontosFuncionarioPorChave(rs.Fields("CodProvDesc_PD").Value, rs.Fields("NumCapRH_PDFunc").Value, eventoConf.CodEmp_evtc)
                histProvDescFuncInfo = CopiaProvDescFuncParaHistoricoProvDescFunc(provDescFunc.GetInfoData)
                With histProvDescFuncInfo
                    .Acao_PDFunc = eventoConf.AcaoEvento_evtc
                    .CodEvento_PDFunc = eventoConf.NumSeq_evtc
                    .CodEmp_PDFunc = eventoConf.CodEmp_evtc
                    .NumCapRH_PDFunc = numCapRH
                    .UsrAlt_PDFunc = usuarioLogado
                    ' Starts the row at the moment of writing and leaves the end date null, as in
                    ' the company version.
                    .DataInicio_PDFunc = Now
                    .SetColumnNull(.ColumnNames.DataTermino_PDFunc)
                    .TipoHistorico_PDFunc = False
                    retExec = GravarHistProvDescFuncionarioESocial(histProvDescFuncInfo)
                End With

                retExec.Sucesso = True
            End If
            Return retExec

        Catch ex As Exception
            Throw
        End Try
    End Function


#Region "Métodos Públicos"
    ''' <summary>
    ''' Gives a SQL expression that builds the text key for an employee earning or deduction:
    ''' company, a pipe, then code-company-employee. For example, company 1, code 50 and employee 7
    ''' give 1|50-1-7.
    ''' </summary>
    Public Shared ReadOnly Property RetornaScriptSQLChaveS1010Func As String
        Get
            Return String.Format("CAST(CodEmp_PDFunc AS VARCHAR) + '{0}' + CAST(CodProvDesc_PDFunc AS VARCHAR) + '-' + CAST(CodEmp_PDFunc AS VARCHAR) + '-' + CAST(NumCapRH_PDFunc AS VARCHAR)", "|")
        End Get
    End Property

    ''' <summary>
    ''' Loads employee earnings and deductions with person, employee, rubric, account, eSocial
    ''' process and incidence-code lookups attached. An empty codigoFuncionario or a codigoEmpresa
    ''' of 0 leaves that filter off.
    ''' </summary>
    Public Function ConsultarProventosDescontosFuncionarios(Optional ByVal codigoFuncionario As String = "", Optional ByVal codigoEmpresa As Integer = 0) As ProvDescFunc

        Dim provDescFunc As New ProvDescFunc
        Try
            provDescFunc = MontaQueryProvDescFunc()
            With provDescFunc
                'adiciona join com pessoa
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Pessoas").CodPesFav_PDFunc.JoinColumn = "Cod_pes"

                ' These inner joins drop any row whose employee or rubric has no match.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRH_PDFunc.JoinColumn = "Num_CapRH"

                .Joins.Add("ProvDesc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ProvDesc").CodProvDesc_PDFunc.JoinColumn = "CodProvDesc_PD"

                ' A second Pessoas join under the alias PES, reached through
                ' CapacitacaoRH.CodPes_CapRH, brings in the employee's own person record as
                ' distinct from the payee.
                .Joins.Add("Pessoas", "PES", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("PES").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Joins.Add("Cap", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Cap").Cap_PDFunc.JoinColumn = "Codigo_cger"
                .Joins("Cap").AddResultColumn("Desc_cger")
                ' Cap is joined twice under separate aliases because both the account and the
                ' reversal account point to Codigo_cger; only the first alias adds Desc_cger to
                ' the result.
                .Joins.Add("Cap", "CapEstorno", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("CapEstorno").CapEstorno_PDFunc.JoinColumn = "Codigo_cger"
                ' One ProcessoESocial alias for each process number (INSS, FGTS, IRRF); all are
                ' left outer joins, so a missing process does not drop the row.
                .Joins.Add("ProcessoESocial", "PINSS", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("PINSS").NumProcINSS_PDFunc.JoinColumn = "Numero_proce"
                .Joins.Add("ProcessoESocial", "PFGTS", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("PFGTS").NumProcFGTS_PDFunc.JoinColumn = "Numero_proce"
                .Joins.Add("ProcessoESocial", "PIRRF", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("PIRRF").NumProcIRRF_PDFunc.JoinColumn = "Numero_proce"
                ' Each incidence join uses a subquery limited to one Tipo_tces, so a code value is
                ' matched only against the codes of its own incidence type.
                Dim queryTabCodESocialRevelantes As String = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaINSS.Codigo
                .Joins.Add(queryTabCodESocialRevelantes, "CINSS", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CINSS").CodIncINSS_PDFunc.JoinColumn = "CodESocial_tces"

                queryTabCodESocialRevelantes = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaIRRF.Codigo
                .Joins.Add(queryTabCodESocialRevelantes, "CIRRF", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CIRRF").CodIncIRRF_PDFunc.JoinColumn = "CodESocial_tces"

                queryTabCodESocialRevelantes = "SELECT * FROM TabCodigoESocial WHERE Tipo_tces = " & New EnumCodigoReferencia().RubricaIncidenciaFGTS.Codigo
                .Joins.Add(queryTabCodESocialRevelantes, "CFGTS", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("CFGTS").CodIncFGTS_PDFunc.JoinColumn = "CodESocial_tces"

                If Not codigoFuncionario = "" Then
                    ' The employee filter compares NumCapRH_PDFunc with the given text for
                    ' equality.
                    .Where.NumCapRH_PDFunc.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_PDFunc.Value = codigoFuncionario
                End If

                ' The company filter sets only a value, so the default operator applies.
                If Not codigoEmpresa = 0 Then
                    .Where.CodEmp_PDFunc.Value = codigoEmpresa
                End If

                ' Runs the query with all active filters joined by AND.
                .Query.Load("AND")
            End With
            Return provDescFunc

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

End Class
