' Queries and maintains the records that tie an employee's leave to a loss of holiday entitlement.
' ConsultaMovimentacoesVinculadasAfastamento loads one leave in a single query, together with its
' linked movements, their records and its reason. When a leave has a return date,
' GravaPerdaDireitoFerias turns the periods returned by PerdaDireitoDeFerias into several writes:
' inserted or updated acquisition periods, loss records, a new holiday base date on the employee
' and shifted later periods. It logs all of these changes in one internal comment.
' ValidaPerdaDeFeriasEfetivada decides whether a leave that already caused a loss may be changed
' or deleted, and when it may, has GerCalculoFolha adjust the affected periods.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerLicFunc

#Region " Função de Pesquisa "
    ''' <summary>
    ''' Returns the LicFunc entity already loaded, so the caller reads the leave and its joined
    ''' movement and record columns directly from its rows.
    ''' </summary>
    Function ConsultaMovimentacoesVinculadasAfastamento(ByVal intNumCapRh As Integer, ByVal intNumAfastamento As Integer, ByVal intNumMotivo As Integer) As Talledex.UAU.Repositorio.LicFunc
        Try
            Dim oLicFunc As New LicFunc

            ' Requests every column so that the columns of the joined tables are also present in
            ' the result.
            oLicFunc.Query.AddResultExpression("*")

            'Linka a movimentacao de funcionario
            oLicFunc.Joins.Add("MovFuncLic", DAL.JoinParameter.enumJoinType.Left)
            ' The join matches on employee, leave number and reason together, so only movements
            ' tied to this exact leave are linked.
            oLicFunc.Joins("MovFuncLic").NumCapRH_LF.JoinColumn = "NumCapRH_Mfl"
            oLicFunc.Joins("MovFuncLic").Num_LF.JoinColumn = "NumLF_Mfl"
            oLicFunc.Joins("MovFuncLic").NumMot_LF.JoinColumn = "NumMot_Mfl"

            'Linka a movimentacao de funcionario
            oLicFunc.Joins.Add("MovFunc", DAL.JoinParameter.enumJoinType.Left)
            ' MovFunc is joined through MovFuncLic rather than LicFunc, so MovFuncLic must be
            ' added first. Because the joins are left joins, the leave row still comes back when
            ' it has no movements.
            oLicFunc.Joins("MovFunc").AddJoinCondition(oLicFunc.Joins("MovFuncLic"), MovFuncLic.Parameters.NumCapRH_Mfl, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumCapRH_MovF"
            oLicFunc.Joins("MovFunc").AddJoinCondition(oLicFunc.Joins("MovFuncLic"), MovFuncLic.Parameters.NumMovF_Mfl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_MovF"

            'Linka a Ficha de funcionario
            oLicFunc.Joins.Add("FichaMovFunc", DAL.JoinParameter.enumJoinType.Left)
            ' Each later join takes the previous join as its source, so the order MovFuncLic,
            ' MovFunc, FichaMovFunc, FichaFunc must be kept.
            oLicFunc.Joins("FichaMovFunc").AddJoinCondition(oLicFunc.Joins("MovFunc"), MovFunc.Parameters.NumCapRH_MovF, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumCapRH_FicMov"
            oLicFunc.Joins("FichaMovFunc").AddJoinCondition(oLicFunc.Joins("MovFunc"), MovFunc.Parameters.Num_MovF, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumMov_FicMov"
            oLicFunc.Joins.Add("FichaFunc", DAL.JoinParameter.enumJoinType.Left)
            ' FichaFunc is matched on three columns of FichaMovFunc (employee, type and record
            ' number) to reach the single record the movement points at.
            oLicFunc.Joins("FichaFunc").AddJoinCondition(oLicFunc.Joins("FichaMovFunc"), FichaMovFunc.Parameters.NumCapRH_FicMov, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumCapRH_FFunc"
            oLicFunc.Joins("FichaFunc").AddJoinCondition(oLicFunc.Joins("FichaMovFunc"), FichaMovFunc.Parameters.NumToc_FicMov, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumTOc_FFunc"
            oLicFunc.Joins("FichaFunc").AddJoinCondition(oLicFunc.Joins("FichaMovFunc"), FichaMovFunc.Parameters.NumFicha_FicMov, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_FFunc"

            'Buscando o motivo na mesma query conforme o cmp42003 faz
            oLicFunc.Joins.Add("MotivoLic")
            ' No join type is passed here, unlike the other joins, so this join uses whatever
            ' default Joins.Add applies.
            oLicFunc.Joins("MotivoLic").NumMot_LF.JoinColumn = "NumMot_MotL"

            ' The three key columns of the leave are fixed to the arguments, which narrows the
            ' base of the query to one leave.
            oLicFunc.Where.NumCapRH_LF.Value = intNumCapRh
            oLicFunc.Where.NumCapRH_LF.UseParameter = False
            oLicFunc.Where.Num_LF.Value = intNumAfastamento
            oLicFunc.Where.Num_LF.UseParameter = False
            oLicFunc.Where.NumMot_LF.Value = intNumMotivo
            oLicFunc.Where.NumMot_LF.UseParameter = False
            ' Ascending movement number keeps the linked movements in the order they were
            ' registered by number.
            oLicFunc.Query.AddOrderBy("Num_MovF", DAL.WhereParameter.Dir.ASC)

            ' The "AND" argument combines the three where conditions, so a row must match all of
            ' them.
            oLicFunc.Query.Load("AND")

            Return oLicFunc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Método Privado"

    ''' <summary>
    ''' Records the loss of holiday entitlement caused by a leave. It only acts when the leave has a
    ''' return date, and it returns success both when it writes nothing and when it finishes all
    ''' writes.
    ''' </summary>
    Private Function GravaPerdaDireitoFerias(ByVal oLicFunc As LicFuncInfo, ByVal olicFuncOriginal As LicFuncInfo, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim oRsPeriodos As New UAUADODB.Recordset
            Dim oAqFerias As New AqFerias
            Dim oGerCalc As New GerCalculoFolha
            Dim oAqFeriasInfo As New AqFeriasInfo
            Dim oLicFuncPerdaAquisicaoFeriasInfo As LicFuncPerdaAqFeriasInfo
            Dim oGerCapacitacao As New GerCapacitacao
            Dim oCapacitacaoRHInfo As New CapacitacaoRHInfo
            Dim oCapacitacaoRH As New CapacitacaoRH
            Dim dtAnoBase, dtPeriodoAqIni, dtPeriodoAqFim As Date
            Dim intContPeriodos, intContPeriodosVerificados As Integer
            Dim oGerAnexo As New GerAnexo
            Dim strComentario As New StringBuilder
            Dim strTituloComentario As String
            Dim strLinhaComentario As String
            Dim oLicFunc_ As New LicFunc
            Dim oLicFuncInfo_ As New LicFuncInfo
            Dim oResultadoExecucaoPerda As New ResultadoExecucao
            Dim oResultadoExecucao As New ResultadoExecucao

            oResultadoExecucao.Sucesso = True

            ' Date.MinValue stands for an empty return date. Without a return date no loss is
            ' computed and the method falls through to return success.
            If oLicFunc.GetValueColumn("DataRet_LF") <> Date.MinValue Then
                ' The third argument is True only when the stored leave already had a return date
                ' and the new one differs. A first-time return date therefore passes False.
                oRsPeriodos = PerdaDireitoDeFerias(oLicFunc.NumCapRH_LF, oLicFunc.DataRet_LF, If(olicFuncOriginal.IsColumnNull("DataRet_LF"), False, (oLicFunc.GetValueColumn("DataRet_LF") <> olicFuncOriginal.GetValueColumn("DataRet_LF"))), oLicFunc.Num_LF)

                ' No periods means the leave causes no loss, so nothing is written and no comment
                ' is created.
                If oRsPeriodos.EOF Then Return oResultadoExecucao

                ' The comment title and the employee record are both taken from the first row of
                ' the recordset.
                strTituloComentario = "CAPACITACAORH " & oRsPeriodos("NumCapRH").Value
                strComentario.Append("Perda de direito de férias" & vbNewLine)
                oCapacitacaoRHInfo = oGerCapacitacao.ConsultarCapacitacaoRH(oRsPeriodos("NumCapRH").Value).GetInfoData

                ' Rows are grouped by DataAnoAq. A new group starts whenever the year differs from
                ' the previous row, and since dtAnoBase starts at the default date, the first row
                ' always opens a group.
                For intContPeriodos = 0 To oRsPeriodos.RecordCount - 1
                    If dtAnoBase <> oRsPeriodos("DataAnoAq").Value Then

                        dtAnoBase = oRsPeriodos("DataAnoAq").Value
                        oAqFerias = oGerCalc.RetornaPeriodoAquisitivoFeriasPorChave(oRsPeriodos("DataAnoAq").Value, _
                                                                                    oRsPeriodos("NumCapRH").Value)
                        ' An existing acquisition period is updated, while a missing one is
                        ' inserted with the dates of the row.
                        If oAqFerias.RowCount > 0 Then
                            ' Pending days are rebuilt as 0, which is why the log line shows the
                            ' old pending days against "0".
                            oAqFeriasInfo = oGerCalc.MontaInfoAquisicaoFerias(oAqFerias.NumCapRH_AqF, oAqFerias.DataAnoAq_AqF, _
                                                                                                                            oAqFerias.DataIni_AqF, oAqFerias.DataFim_AqF, 0, False, False, _
                                                                                                                            False, False, 0, strUsuarioLogado)
                            strComentario.Append(vbNewLine & "* Período aquisitivo: " & DateAndTime.Year(dtAnoBase).ToString & " - Alterado" & vbNewLine)
                            strComentario.Append("Parametrizações anteriores:            Parametrizações atuais:" & vbNewLine)
                            ' LSet pads or cuts to the given width. For example, "Dias pendentes:
                            ' 30" is exactly 18 characters, so a three-digit count loses its last
                            ' digit in the log.
                            strLinhaComentario = LSet("Dias pendentes: " & oAqFerias.QtdeDiasPend_AqF.ToString, 18) & Space(21) & "0"
                            strComentario.Append(strLinhaComentario & vbNewLine)

                            ' The end date is replaced only when the computed period ends on
                            ' another day. Otherwise the existing end date is kept and no end-date
                            ' line is logged.
                            If oAqFerias.DataFim_AqF <> oRsPeriodos("DataFimperiodo").Value Then
                                strLinhaComentario = LSet("Data término: " & oAqFerias.DataFim_AqF.ToShortDateString, 24) & Space(15) & oRsPeriodos("DataFimperiodo").Value
                                strComentario.Append(strLinhaComentario & vbNewLine & vbNewLine)
                                oAqFeriasInfo.DataFim_AqF = oRsPeriodos("DataFimperiodo").Value
                            End If
                            oGerCalc.AlteraAqFerias(oAqFeriasInfo)
                        Else
                            strComentario.Append(vbNewLine & "* Período aquisitivo: " & DateAndTime.Year(dtAnoBase).ToString & " - Incluído" & vbNewLine)
                            strComentario.Append("Dias pendentes: 0 Dias." & vbNewLine)
                            strComentario.Append("Data início: " & FormatDateTime(oRsPeriodos("DataIniPeriodo").Value, vbShortDate) & vbNewLine)
                            strComentario.Append("Data término:" & FormatDateTime(oRsPeriodos("DataFimperiodo").Value, vbShortDate) & vbNewLine & vbNewLine)
                            ' A new period uses the start and end dates from the row, with 0
                            ' pending days and all flags False.
                            oAqFeriasInfo = oGerCalc.MontaInfoAquisicaoFerias(oRsPeriodos("NumCapRH").Value, oRsPeriodos("DataAnoAq").Value, oRsPeriodos("DataIniPeriodo").Value, oRsPeriodos("DataFimperiodo").Value, 0,
                                                                              False, False, False, False, 0, strUsuarioLogado)
                            oGerCalc.InserirAquisicaoFerias(oAqFeriasInfo)
                        End If

                        ' The header is written once per acquisition year, and each row of that
                        ' year then adds one leave line beneath it.
                        strComentario.Append("Afastamento(s) considerado(s) para a perda do período" & vbNewLine)
                        strComentario.Append("Número          Motivo            Data início            Data término" & vbNewLine)

                    End If

                    ' The leave of the current row is reloaded by its three-part key to read its
                    ' start and return dates for the log.
                    oLicFuncInfo_.NumCapRH_LF = oRsPeriodos("NumCapRH").Value
                    oLicFuncInfo_.NumMot_LF = oRsPeriodos("NumMot").Value
                    oLicFuncInfo_.Num_LF = oRsPeriodos("NumLF").Value
                    oLicFunc_ = ConsultarLicFuncPorChave(oLicFuncInfo_)

                    ' When the stored leave has no return date (midnight of the default date), the
                    ' line falls back to the return date of the leave being saved.
                    strLinhaComentario = LSet(oRsPeriodos("NumLF").Value.ToString, 3) & Space(13) & LSet(oRsPeriodos("NumMot").Value.ToString, 2) & Space(16) _
                                     & LSet(Format(oLicFunc_.DataIni_LF, "dd/MM/yyyy"), 10) & Space(13) & LSet(Format(IIf(oLicFunc_.DataRet_LF = #12:00:00 AM#, oLicFunc.DataRet_LF, oLicFunc_.DataRet_LF), "dd/MM/yyyy"), 10)
                    strComentario.Append(strLinhaComentario & vbNewLine)

                    ' DataFerias_CapRh is still the value from before this method ran, because
                    ' only the last row overwrites it. Every loss record therefore keeps the
                    ' previous holiday base date.
                    oLicFuncPerdaAquisicaoFeriasInfo = oGerCalc.MontaInfoLicFuncPerdaAqFerias(oRsPeriodos("NumCapRH").Value, _
                        oRsPeriodos("DataAnoAq").Value, _
                        oRsPeriodos("NumLF").Value, _
                        oRsPeriodos("NumMot").Value, _
                        oCapacitacaoRHInfo.DataFerias_CapRh, _
                        strUsuarioLogado)
                    oGerCalc.InserirPerdaAqFerias(oLicFuncPerdaAquisicaoFeriasInfo)

                    ' The follow-up work runs once, after the last row has been logged and its
                    ' loss record inserted.
                    If intContPeriodos = oRsPeriodos.RecordCount - 1 Then
                        ' The new holiday base date is the day after the end of the last period.
                        ' For example, an end of 10/03/2023 gives 11/03/2023.
                        oCapacitacaoRHInfo.DataFerias_CapRh = DateAndTime.DateAdd(DateInterval.Day, 1, oRsPeriodos("DataFimperiodo").Value)
                        oGerCapacitacao.GravarCapacitacao(oCapacitacaoRHInfo, False)

                        oAqFerias = oGerCalc.RetornarSeExisteAqFeriasPosteriorAPeriodoInformado(oRsPeriodos("NumCapRH").Value, oRsPeriodos("DataAnoAq").Value)

                        ' Later periods are laid out back to back, one year each. With an end of
                        ' 10/03/2023, period 0 runs from 11/03/2023 to 10/03/2024 and period 1
                        ' from 11/03/2024 to 10/03/2025.
                        For intContPeriodosVerificados = 0 To oAqFerias.RowCount - 1
                            dtPeriodoAqIni = DateAndTime.DateAdd(DateInterval.Year, intContPeriodosVerificados, DateAndTime.DateAdd(DateInterval.Day, 1, oRsPeriodos("DataFimperiodo").Value))
                            dtPeriodoAqFim = DateAndTime.DateAdd(DateInterval.Year, (intContPeriodosVerificados + 1), oRsPeriodos("DataFimperiodo").Value)

                            ' Each shifted period is given 30 pending days. Its abono, thirteenth
                            ' and total-days settings are copied from the stored period.
                            oAqFeriasInfo = oGerCalc.MontaInfoAquisicaoFerias(oAqFerias.NumCapRH_AqF,
                                                                                oAqFerias.DataAnoAq_AqF,
                                                                                dtPeriodoAqIni,
                                                                                dtPeriodoAqFim, 30, oAqFerias.PagarAbono_AqF,
                                                                                oAqFerias.AntecipaDecTerc_AqF, oAqFerias.AbonoAntesDepois_AqF,
                                                                                oAqFerias.AbonoIntegral_AqF, oAqFerias.QtdeDiasTotal_AqF, strUsuarioLogado)
                            oGerCalc.AlteraAqFerias(oAqFeriasInfo)

                            strComentario.Append(vbNewLine & "*Período aquisitivo: " & DateAndTime.Year(oAqFerias.DataAnoAq_AqF) & " - Alterado" & vbNewLine)
                            strComentario.Append("Parametrizações anteriores:            Parametrizações atuais:" & vbNewLine)
                            ' The old dates are taken from oAqFerias before MoveNext, so each log
                            ' line pairs a period's previous dates with its new ones.
                            strComentario.Append("Data início: " & Format(oAqFerias.DataIni_AqF, "dd/MM/yyyy") & Space(16) & Format(dtPeriodoAqIni, "dd/MM/yyyy") & vbNewLine)
                            strComentario.Append("Data término: " & Format(oAqFerias.DataFim_AqF, "dd/MM/yyyy") & Space(15) & Format(dtPeriodoAqFim, "dd/MM/yyyy") & vbNewLine)
                            oAqFerias.MoveNext()
                        Next
                    End If
                    ' This advances the ADO recordset in step with the loop counter, which reads
                    ' fields through the current row.
                    oRsPeriodos.MoveNext()
                Next

                ' All changes are logged as one internal group comment, written only after the
                ' loop completes.
                oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, strTituloComentario, strComentario.ToString, Date.Now, _
                                            strUsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            End If

            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Sucesso False with a message when the leave cannot be changed or deleted. Otherwise
    ''' it returns True, adjusting the periods first when loss records exist.
    ''' </summary>
    Public Function ValidaPerdaDeFeriasEfetivada(ByVal olicFunc As LicFuncInfo, ByVal olicFuncOriginal As LicFuncInfo, ByVal strUsuarioLogado As String, ByVal blnExclusao As Boolean) As ResultadoExecucao
        Try

            Dim oResultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim oGerCalculoFolha As New GerCalculoFolha
            Dim oLicFuncPerdaAqFerias As New LicFuncPerdaAqFerias
            Dim oLicFuncPerdaAqFeriasAux As New LicFuncPerdaAqFerias
            Dim oLicFuncPerdaAqFeriasInfo As New LicFuncPerdaAqFeriasInfo
            Dim oCapRhEmpresa As New CapRhEmpresa
            Dim oCapRhEmpresaInfo As New CapRhEmpresaInfo
            Dim oCapacitacaoRH As New CapacitacaoRH
            Dim oGerCapacitacao As New GerCapacitacao

            ' Starts as failure. Only the final line sets success, so every early return reports a
            ' refusal.
            oResultadoExecucao.Sucesso = False

            ' Loss records are looked up by the leave's three-part key: employee, leave number and
            ' reason.
            oLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF = olicFunc.NumCapRH_LF
            oLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF = olicFunc.Num_LF
            oLicFuncPerdaAqFeriasInfo.NumMot_LfPAqF = olicFunc.NumMot_LF

            oLicFuncPerdaAqFerias = oGerCalculoFolha.RetornarLicFuncPerdaAqFeriasPorAfastamento(oLicFuncPerdaAqFeriasInfo)

            ' A leave with no loss records skips all checks and is allowed.
            If oLicFuncPerdaAqFerias.RowCount > 0 Then                 'Validação caso tenha retorno funcionario com perda de férias em seu afastamento

                'Retornar LicFuncPerdaAqFerias pela DtBaseFeriasAnt_LfPAqF
                oLicFuncPerdaAqFeriasInfo.DtBaseFeriasAnt_LfPAqF = oLicFuncPerdaAqFerias.DtBaseFeriasAnt_LfPAqF
                ' This finds the loss record with the highest leave number that shares the same
                ' previous base date.
                oLicFuncPerdaAqFeriasAux = oGerCalculoFolha.RetornarLicFuncPerdaAqFeriasPorMaiorNumLicNaMesmaDtBase(oLicFuncPerdaAqFeriasInfo)

                ' Only the newest leave in a group sharing a base date may change. For example,
                ' leave 3 is refused when leave 5 shares its base date. The message names the
                ' blocked fields for an edit, or refuses outright for a deletion.
                If oLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF < oLicFuncPerdaAqFeriasAux.GetColumn("NumLF_LfPAqF") Then
                    oResultadoExecucao.Sucesso = False
                    If blnExclusao = True Then
                        oResultadoExecucao.Mensagem = "O afastamento não pode ser excluído, devido o mesmo ser responsável por perda de direito de férias."
                    Else
                        oResultadoExecucao.Mensagem = "O afastamento não permite alterar os campos abaixo, devido o mesmo ser responsável por perda de direito de férias: " & vbNewLine & _
                        "- Motivo afastamento" & vbNewLine & "- Data de início" & vbNewLine & "- Data de término"
                    End If
                    Return oResultadoExecucao
                End If

                'Retornar se o funcionario possui outros afastamentos com perda de férias posteriores a data da alteração
                oLicFuncPerdaAqFeriasAux = oGerCalculoFolha.RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBasePosteriorAAnterior(oLicFuncPerdaAqFeriasInfo)
                ' Any loss record for the employee with a later base date blocks the change,
                ' because it depends on this one.
                If oLicFuncPerdaAqFeriasAux.RowCount > 0 Then
                    oResultadoExecucao.Sucesso = False
                    oResultadoExecucao.Mensagem = "O afastamento não pode ser alterado/excluído pois existe afastamento posteriores, causando perda de direito de férias."
                    Return oResultadoExecucao
                End If

                'Retornar se houve qubra de periodo e lancou férias coletivas para o funcionario
                If oGerCalculoFolha.FERIAS_VerificarQuebraDePeriodoPosteriorADtBaseInformada(oLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF, _
                                                                                             CDate("01/01/" & DateAndTime.Year(oLicFuncPerdaAqFeriasInfo.DtBaseFeriasAnt_LfPAqF))) Then
                    ' The check starts on 1 January of the base year. For example, a base date of
                    ' 15/07/2022 checks from 01/01/2022.
                    oResultadoExecucao.Sucesso = False
                    oResultadoExecucao.Mensagem = "O afastamento não pode ser alterado/excluído pois existe férias coletivas posteriores, causando quebra de período aquisitivo."
                    Return oResultadoExecucao
                End If

                'Caso a alteracao nao seja na exclusao de uma licenca, sera feito a verificacao abaixo
                If blnExclusao = False Then
                    ' The employee record supplies the current holiday base date for the
                    ' return-date check below.
                    oCapacitacaoRH = oGerCapacitacao.ConsultarCapacitacaoRH(olicFunc.NumCapRH_LF)
                    'Caso a data de retorno da licença seja cadastrada/alterada/validado se necessário uma nova perda de díreito de férias.
                    If Not IsNothing(olicFunc.GetValueColumn("DataRet_LF")) Then
                        If olicFunc.GetValueColumn("DataRet_LF") <> olicFuncOriginal.GetValueColumn("DataRet_LF") Then
                            'Validação caso a nova data de retorno da licença caia antes do dia anterior do retorno de férias coletivas
                            If (DateAndTime.DateAdd(DateInterval.Day, 1, olicFuncOriginal.DataRet_LF) <> oCapacitacaoRH.DataFerias_CapRh) Then
                                oResultadoExecucao.Sucesso = False
                                oResultadoExecucao.Mensagem = "O afastamento não permite alterar os campos abaixo, devido o mesmo ser responsável por perda de direito de férias: " & vbNewLine & _
                                    "- Motivo afastamento" & vbNewLine & "- Data de início" & vbNewLine & "- Data de término"
                                Return oResultadoExecucao
                            End If
                        End If
                    End If

                    If olicFunc.GetValueColumn("DataRet_LF") <> Date.MinValue Then
                        oCapRhEmpresaInfo.NumCapRh_CapEmp = olicFunc.NumCapRH_LF
                        ' The company lookup is keyed by the employee and by the month value that
                        ' RetornaInicioFimMes gives for the return date.
                        oCapRhEmpresaInfo.DataFolha_CapEmp = MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, olicFunc.DataRet_LF)
                        oCapRhEmpresa = oGerCalculoFolha.ConsultaCapRhEmpresaFuncionarioMesFolha(oCapRhEmpresaInfo)
                        Dim strEmpresa As String
                        ' When no company entry exists for that payroll month, the company stored
                        ' on the employee record is used.
                        If oCapRhEmpresa.RowCount > 0 Then
                            strEmpresa = oCapRhEmpresa.Empresa_CapEmp
                        Else
                            strEmpresa = oCapacitacaoRH.Empresa_CapRH
                        End If

                    End If
                End If

                'Caso ocorra alguma quebra de periodo sera alterado.
                oGerCalculoFolha.AlteraPeriodoAqFeria(oLicFuncPerdaAqFerias, strUsuarioLogado)
            End If

            ' Reached when the leave has no loss records, or after every check has passed and the
            ' periods have been adjusted.
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
