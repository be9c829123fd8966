' Validates inserts and edits of an employee's leave records against the employee's other leaves
' and the rules on losing vacation entitlement, returning a ResultadoExecucao instead of throwing
' for business failures. ValidaPerdaDeFeriasNaoEfetivada and ValidaSeExisteAfastamentoPosterior
' compare the edited record with its stored original and use payroll parameters, acquisition
' periods and the recordset from PerdaDireitoDeFerias. ValidaDatasAfastamento checks date overlaps
' against all leaves of the same employee by repeatedly filtering one recordset. The two vacation
' checks report a pass through Sucesso = True, while ValidaDatasAfastamento sets Sucesso = True
' when it finds a conflict. DataFiltro builds culture-independent date literals for those filters,
' and RetornaAfastamentoFuncionarioEntreDataRetornoInformada loads leaves joined to their motive.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerLicFunc
    Implements IDisposable

#Region " Variables "

#End Region 'Variables

#Region " Properties "

#End Region 'Properties

#Region "MDL"

    ''' <summary>
    ''' Sucesso starts True and becomes False with a message when the edited leave is tied to a loss
    ''' of vacation entitlement and the change is not allowed. Nothing is checked when the edited
    ''' record has no return date.
    ''' </summary>
    Public Function ValidaPerdaDeFeriasNaoEfetivada(oLicFunc As LicFuncInfo, oLicFuncOriginal As LicFuncInfo) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao
            Dim objLicFunc As New LicFunc
            Dim objLicFuncCompara As LicFuncInfo
            Dim objParametroFolha As New ParametroFolha
            Dim objCalculoFolha As New GerCalculoFolha
            Dim objGerCapacitacao As New GerCapacitacao
            Dim objCapacitacaoRH As New CapacitacaoRH
            Dim rsLicFunc As New Recordset
            Dim objLicFuncPerda As New LicFuncPerdaAqFeriasInfo
            Dim objLicFuncPerdaAqFerias As New LicFuncPerdaAqFerias
            Dim garantirValidacaoAquisicoes As Boolean
            Dim listLicFunc As New List(Of LicFuncInfo)
            Dim listAquisicao As New List(Of AqFeriasInfo)
            Dim intCont As Integer

            result.Sucesso = True
            ' The payroll parameters supply DiasAfastPerdaFerias_parF, the day threshold that the
            ' leave days of other periods are subtracted from further down.
            objParametroFolha = objCalculoFolha.RetornaParametroFolha()
            Dim intDiasOutroPeriodo As Integer = 0
            Dim intQtdLicencaOutroPeriodo As Integer = 0

            If oLicFunc.GetValueColumn("DataRet_LF") <> Date.MinValue Then
                ' The third argument is True only when the original had a return date and the new
                ' one differs. A non-empty recordset means this leave is tied to a loss of
                ' entitlement, and only then do the checks below run.
                rsLicFunc = PerdaDireitoDeFerias(oLicFunc.NumCapRH_LF, oLicFunc.DataRet_LF, Not oLicFuncOriginal.IsColumnNull("DataRet_LF") AndAlso oLicFunc.GetValueColumn("DataRet_LF") <> oLicFuncOriginal.GetValueColumn("DataRet_LF"), oLicFunc.Num_LF)
                If Not rsLicFunc.EOF Then
                    ' Once a leave is tied to a loss, any change of its motive is rejected before
                    ' the other checks.
                    If Not oLicFunc.NumMot_LF = oLicFuncOriginal.NumMot_LF Then
                        result.Sucesso = False
                        result.Mensagem = "O afastamento não permite alteração nos campos abaixo devido o mesmo ser responsável por perda de direito de férias: " + vbNewLine +
                                          "- Motivo afastamento" + vbNewLine +
                                          "- Data de início" + vbNewLine +
                                          "- Data de término"
                        Return result
                    End If

                    objCapacitacaoRH = objGerCapacitacao.ConsultarCapacitacaoRH(oLicFunc.NumCapRH_LF)
                    ' This runs only when the affected period starts more than one day after
                    ' admission. For example, admission on day 1 and period start on day 2 gives
                    ' day 1 against day 1, which is not greater, so the check is skipped.
                    If DateTime.Compare(DateAdd(DateInterval.Day, -1, rsLicFunc.Fields("DataIniPeriodo").Value), objCapacitacaoRH.DtAdimissao_CapRH) > 0 Then
                        'Validar se funcionário tem períodos aquisitivos anteriores e está colocando férias retroativas.
                        Using objFerias = New GerFerias
                            listAquisicao = objFerias.BuscaAquisicoesFerias(oLicFunc.NumCapRH_LF).ToList(Of AqFeriasInfo)

                            ' At least one registered acquisition period must end before the
                            ' affected period begins. Exists is False on an empty list, so an
                            ' employee with no registered periods also fails here.
                            garantirValidacaoAquisicoes = Not listAquisicao.Exists(Function(x) x.DataFim_AqF < rsLicFunc.Fields("DataIniPeriodo").Value)
                            If garantirValidacaoAquisicoes Then
                                result.Sucesso = False
                                result.Mensagem = "É necessário que o funcionário possua cadastro dos períodos aquisitivos anteriores ao período aquisitivo que terá perda de direito de férias."
                                Return result
                            End If
                        End Using

                    End If

                    Dim strNumLFMot As String = ""
                    ' The rest applies only when an existing return date is replaced by a
                    ' different one. Setting a return date for the first time passes this block
                    ' untouched.
                    If oLicFuncOriginal.GetValueColumn("DataRet_LF") <> Date.MinValue Then
                        If oLicFunc.DataRet_LF <> oLicFuncOriginal.DataRet_LF Then
                            ' The affected leaves are gathered when the employee's vacation date
                            ' is earlier than the day after the original return. Otherwise the
                            ' change is rejected with the same message used for a motive change.
                            If objCapacitacaoRH.DataFerias_CapRh < DateAdd(DateInterval.Day, 1, oLicFuncOriginal.DataRet_LF) Then
                                ' This collapses consecutive rows with the same leave, motive and
                                ' employee into one LicFuncInfo. The key is the three values
                                ' concatenated without a separator, and only adjacent repeats are
                                ' skipped, so the recordset order decides what counts as a repeat.
                                For intCont = 0 To rsLicFunc.RecordCount - 1
                                    If (rsLicFunc.Fields("NumLF").Value & rsLicFunc.Fields("NumMot").Value & rsLicFunc.Fields("NumCapRH").Value) <> strNumLFMot Then
                                        strNumLFMot = (rsLicFunc.Fields("NumLF").Value & rsLicFunc.Fields("NumMot").Value & rsLicFunc.Fields("NumCapRH").Value)
                                        objLicFuncCompara = New LicFuncInfo
                                        objLicFuncCompara.Num_LF = rsLicFunc.Fields("NumLF").Value
                                        objLicFuncCompara.NumMot_LF = rsLicFunc.Fields("NumMot").Value
                                        objLicFuncCompara.NumCapRH_LF = rsLicFunc.Fields("NumCapRH").Value
                                        listLicFunc.Add(objLicFuncCompara)
                                    End If
                                    rsLicFunc.MoveNext()
                                Next

                                intCont = 0
                                ' Each collected leave is reloaded by key. Every item except the
                                ' last adds its days beyond the company-paid days to
                                ' intQtdLicencaOutroPeriodo, and the last item subtracts that
                                ' total from the payroll threshold.
                                For Each objLicFuncItem As LicFuncInfo In listLicFunc
                                    objLicFunc = ConsultarLicFuncPorChave(objLicFuncItem)
                                    If intCont = listLicFunc.Count - 1 Then
                                        Dim intQtdDiasIdenExisteFerias As Integer = objParametroFolha.DiasAfastPerdaFerias_parF - intQtdLicencaOutroPeriodo
                                        Dim intQtdDiasIden As Integer = intQtdDiasIdenExisteFerias + objLicFunc.QtdeDiasEmpresa_LF
                                        Dim dtmEPFeriasAtualizada As Date = DateAdd(DateInterval.Day, intQtdDiasIden + 1, objLicFunc.DataIni_LF)
                                    Else
                                        ' Days are counted inclusively from start to return, or to
                                        ' now when the return date is Date.MinValue (what Nothing
                                        ' means for a Date), minus the company-paid days. For
                                        ' example, start day 1, return day 10 and 5 company days
                                        ' give 9 + 1 - 5 = 5. Zero or negative results are not
                                        ' added.
                                        intDiasOutroPeriodo = DateDiff(DateInterval.Day, objLicFunc.DataIni_LF, IIf(CDate(objLicFunc.DataRet_LF) <> Nothing, objLicFunc.DataRet_LF, Date.Now)) + 1 - objLicFunc.QtdeDiasEmpresa_LF
                                        If intDiasOutroPeriodo > 0 Then
                                            intQtdLicencaOutroPeriodo = intQtdLicencaOutroPeriodo + intDiasOutroPeriodo
                                        End If
                                    End If
                                    intCont = intCont + 1
                                Next
                            Else
                                result.Sucesso = False
                                result.Mensagem = "O afastamento não permite alteração nos campos abaixo devido o mesmo ser responsável por perda de direito de férias: " + vbNewLine +
                                              "- Motivo afastamento" + vbNewLine +
                                              "- Data de início" + vbNewLine +
                                              "- Data de término"
                            End If

                        End If
                    End If
                End If
            End If

            Return result


        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace. The other
            ' methods here do the same.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This fails only when the new return date falls in an acquisition period whose
    ''' vacation-discounting leaves exceed the payroll threshold. Sucesso starts False but is set
    ''' True at the end of every other path.
    ''' </summary>
    Private Function ValidaSeExisteAfastamentoPosterior(oLicFunc As LicFuncInfo, oLicFuncOriginal As LicFuncInfo) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao
            Dim objCalculoFolha As New GerCalculoFolha
            Dim objLicFunc As New LicFunc
            Dim rsLicFunc As New Recordset
            Dim objParametroFolha As New ParametroFolha

            result.Sucesso = False
            Dim intQtdeDiasPerda As Integer = 0
            ' Both the old and new return dates must be set and must differ. And does not
            ' short-circuit, so both sides are always evaluated.
            If oLicFuncOriginal.GetValueColumn("DataRet_LF") <> Date.MinValue And oLicFunc.GetValueColumn("DataRet_LF") <> Date.MinValue Then
                If Not oLicFunc.DataRet_LF = oLicFuncOriginal.DataRet_LF Then
                    ' This gets the employee's acquisition period relative to the new return date.
                    ' Its start and end bound the leave search on the next lines.
                    rsLicFunc = objCalculoFolha.RetornarAqFeriasFuncionarioEntreUmaData(oLicFunc.NumCapRH_LF, oLicFunc.DataRet_LF)
                    If Not rsLicFunc.EOF Then
                        objLicFunc = RetornaAfastamentoFuncionarioEntreDataRetornoInformada(rsLicFunc.Fields("NumCapRH_AqF").Value, rsLicFunc.Fields("DataIni_AqF").Value, rsLicFunc.Fields("DataFim_AqF").Value)
                        Dim cont As Integer
                        ' objLicFunc exposes the current row, so MoveNext moves DataIni_LF,
                        ' DataRet_LF and the joined motive columns forward together.
                        For cont = 0 To objLicFunc.RowCount - 1
                            If objLicFunc.GetColumn("DescontaFerias_MotL") = 1 Then
                                ' Only motives with DescontaFerias_MotL = 1 count. Each adds its
                                ' day span minus the motive's DiasIden_MotL, with no +1, unlike
                                ' the count in ValidaPerdaDeFeriasNaoEfetivada. A 30-day span with
                                ' DiasIden_MotL of 15 adds 15, and a span shorter than
                                ' DiasIden_MotL lowers the total.
                                intQtdeDiasPerda = intQtdeDiasPerda + (DateDiff(DateInterval.Day, objLicFunc.DataIni_LF, objLicFunc.DataRet_LF) - objLicFunc.GetColumn("DiasIden_MotL"))
                            End If
                            objLicFunc.MoveNext()
                        Next
                        If intQtdeDiasPerda > 0 Then
                            objParametroFolha = objCalculoFolha.RetornaParametroFolha()
                            ' A total equal to the threshold is still allowed; only strictly more
                            ' days fails.
                            If intQtdeDiasPerda > objParametroFolha.DiasAfastPerdaFerias_parF Then
                                result.Sucesso = False
                                result.Mensagem = "O afastamento não pode ser alterado pois está gerando perda de férias."
                                Return result
                            End If
                        End If
                    End If
                End If
            End If

            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Here Sucesso = True signals a conflict. Each problem adds a message through AddMensagem, so
    ''' several can pile up, and a few cases return at once. A dtmDataRetorno of 01/01/1900 stands
    ''' for an empty return date.
    ''' </summary>
    Public Function ValidaDatasAfastamento(infoLicFunc As LicFuncInfo, dtmDataRetorno As DateTime) As ResultadoExecucao
        Dim dao As New LicFunc
        Dim infoMotivoLic As New MotivoLic
        Dim gerMotivoLic As New GerMotivoLic


        Try
            Dim Result As New ResultadoExecucao
            Dim rs As Recordset
            Dim intCont As Integer
            Result.Sucesso = False
            Dim dtmDataRet As Date

            ' The employee's leaves are loaded once, and every check reuses this recordset through
            ' Filter. Filter also limits RecordCount and therefore how many rows each loop visits.
            dao = ConsultarLicFuncPorCapRH(infoLicFunc.NumCapRH_LF)
            rs = dao.DefaultView
            ' An empty filtered set means the record is not stored yet, so boolEmpty marks an
            ' insert. The filter is cleared right after so later checks see every row.
            rs.Filter = "Num_LF = " & CInt(infoLicFunc.Num_LF)
            Dim boolEmpty As Boolean = rs.RecordCount = 0
            rs.Filter = ""
            If boolEmpty Then
                ' For an insert, any existing leave without a return date blocks it and returns
                ' immediately.
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    rs.Filter = "DataRet_LF = NULL"
                    If Not rs.EOF Then
                        Result.Sucesso = True
                        Result.AddMensagem("Existe afastamento sem data de retorno.")
                        Return Result
                    End If
                    rs.Filter = ""
                    rs.MoveFirst()

                End If

                ' Each check clears the filter and calls MoveFirst before looping so it starts at
                ' the first row. It resets again afterwards so the next check also starts fresh.
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    For intCont = 0 To rs.RecordCount - 1
                        If Not IsDBNull(rs.Fields("DataRet_LF").Value) Then
                            ' Both ends are inclusive. Leaves without a return date are skipped
                            ' here because the insert path already returned on them.
                            If infoLicFunc.DataIni_LF >= rs.Fields("DataIni_LF").Value And infoLicFunc.DataIni_LF <= rs.Fields("DataRet_LF").Value Then
                                Result.Sucesso = True
                                Result.AddMensagem("A data de início está entre um afastamento já cadastrado.")
                                Exit For
                            End If
                        End If
                        rs.MoveNext()
                    Next
                    rs.Filter = ""
                    rs.MoveFirst()
                End If

                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    For intCont = 0 To rs.RecordCount - 1
                        ' Any existing leave starting on or after the new start whose motive
                        ' discounts vacation blocks the insert. The motive is fetched row by row
                        ' through GerMotivoLic.
                        If infoLicFunc.DataIni_LF <= rs.Fields("DataIni_LF").Value Then
                            Dim descontaFerias As Boolean = (gerMotivoLic.ConsultarMotivoLicPorChave(rs.Fields("NumMot_LF").Value).DescontaFerias_MotL = 1)
                            If descontaFerias Then
                                Result.Sucesso = True
                                Result.AddMensagem("Não é permitido cadastrar afastamento com data início anterior a um afastamento parametrizado para descontar dias de férias.")
                                Exit For
                            End If
                        End If
                        rs.MoveNext()
                    Next
                    rs.Filter = ""
                    rs.MoveFirst()
                End If
            End If


            ' With Option Strict Off the string is converted to a Date. Day and month are both 01,
            ' so the value is the same whatever day/month order the culture uses.
            If dtmDataRetorno = "01/01/1900" Then
                rs = dao.DefaultView
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    rs.Filter = "Num_LF = " & CInt(infoLicFunc.Num_LF)
                    If Not rs.EOF Then
                        ' Null stored dates map to the same 1900 sentinel, so a stored empty
                        ' return date compares equal to dtmDataRetorno.
                        dtmDataRet = IIf(IsDBNull(rs.Fields("DataRet_LF").Value), CDate("01/01/1900"), rs.Fields("DataRet_LF").Value)
                        Dim dtmDataIniBanco As Date = IIf(IsDBNull(rs.Fields("DataIni_LF").Value), CDate("01/01/1900"), rs.Fields("DataIni_LF").Value)
                        ' A stored return date other than the sentinel means an existing return
                        ' date is being cleared. That is refused if any other leave starts after
                        ' this leave's start.
                        If dtmDataRet <> dtmDataRetorno Then
                            rs.Filter = ""
                            rs.MoveFirst()
                            rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF) & " AND DataIni_LF > " & DataFiltro(infoLicFunc.DataIni_LF)
                            If Not rs.EOF Then
                                Result.Sucesso = True
                                Result.AddMensagem("Não é possível excluir a data de retorno, pois existe afastamento cadastrado com data superior.")
                            End If
                        End If

                        ' The start date is rechecked against the closed intervals of the other
                        ' leaves only when it differs from the stored one.
                        If dtmDataIniBanco <> infoLicFunc.DataIni_LF Then
                            rs.Filter = ""
                            rs.MoveFirst()
                            rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF)
                            For intCont = 0 To rs.RecordCount - 1
                                If Not IsDBNull(rs.Fields("DataRet_LF").Value) Then
                                    If infoLicFunc.DataIni_LF >= rs.Fields("DataIni_LF").Value And infoLicFunc.DataIni_LF <= rs.Fields("DataRet_LF").Value Then
                                        Result.Sucesso = True
                                        Result.AddMensagem("A data de início está entre um afastamento já cadastrado.")
                                        Exit For
                                    End If
                                End If
                                rs.MoveNext()
                            Next
                        End If
                        rs.Filter = ""
                        rs.MoveFirst()
                    End If
                End If

                ' For an existing record, every other leave is checked. An open leave returns
                ' immediately, and a closed leave whose interval contains the sentinel return date
                ' is reported.
                If Not boolEmpty Then
                    rs = dao.DefaultView
                    If Not rs.EOF Then
                        rs.Filter = ""
                        rs.MoveFirst()
                        rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF)
                        For intCont = 0 To rs.RecordCount - 1
                            If Not IsDBNull(rs.Fields("DataRet_LF").Value) Then
                                If dtmDataRetorno >= rs.Fields("DataIni_LF").Value And dtmDataRetorno <= rs.Fields("DataRet_LF").Value Then
                                    Result.Sucesso = True
                                    Result.AddMensagem("A data de retorno está entre um afastamento já cadastrado.")
                                    Exit For
                                End If
                            Else
                                Result.Sucesso = True
                                Result.AddMensagem("Existe afastamento sem data de retorno.")
                                Return Result
                            End If
                            rs.MoveNext()
                        Next
                        rs.Filter = ""
                        rs.MoveFirst()
                    End If
                End If

            Else
                ' This branch handles a real return date. rs still holds the employee's full view
                ' from the top, and its filter is reset before each check.
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF)
                    For intCont = 0 To rs.RecordCount - 1
                        If Not IsDBNull(rs.Fields("DataRet_LF").Value) Then
                            ' The new return date must not fall inside another closed leave; both
                            ' ends are inclusive.
                            If dtmDataRetorno >= rs.Fields("DataIni_LF").Value And dtmDataRetorno <= rs.Fields("DataRet_LF").Value Then
                                Result.Sucesso = True
                                Result.AddMensagem("A data de retorno está entre um afastamento já cadastrado.")
                                Exit For
                            End If
                        End If

                        rs.MoveNext()
                    Next
                    rs.Filter = ""
                    rs.MoveFirst()
                End If
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF)
                    For intCont = 0 To rs.RecordCount - 1
                        If Not IsDBNull(rs.Fields("DataRet_LF").Value) Then
                            ' This finds another leave wholly inside the new interval. For
                            ' example, a new leave from day 1 to day 20 contains one from day 5 to
                            ' day 10.
                            If infoLicFunc.DataIni_LF <= rs.Fields("DataIni_LF").Value And dtmDataRetorno >= rs.Fields("DataRet_LF").Value Then
                                Result.Sucesso = True
                                Result.AddMensagem("Existe afastamento cadastrado entre o período informado.")
                                Exit For
                            End If
                        End If
                        rs.MoveNext()
                    Next
                    rs.Filter = ""
                    rs.MoveFirst()
                End If
                If Not rs.EOF Then
                    rs.Filter = ""
                    rs.MoveFirst()
                    ' This catches any other leave, including open ones, whose start lies within
                    ' the new interval, because the filter does not look at DataRet_LF.
                    rs.Filter = "Num_LF <> " & CInt(infoLicFunc.Num_LF) & " AND DataIni_LF >= " & DataFiltro(infoLicFunc.DataIni_LF) & " AND DataIni_LF <= " & DataFiltro(dtmDataRetorno)
                    If Not rs.EOF Then
                        Result.Sucesso = True
                        Result.AddMensagem("Existe afastamento cadastrado com a data de início entre o período informado.")
                    End If
                    rs.Filter = ""
                    rs.MoveFirst()
                End If
            End If
            Return Result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os afastamentos do funcionário cuja data de retorno está entre as datas informadas.
    ''' </summary>
    Private Function RetornaAfastamentoFuncionarioEntreDataRetornoInformada(ByVal intNumCapRh As Int32, ByVal dtmDataInicio As DateTime, ByVal dtmDataFim As DateTime) As LicFunc

        Try
            Dim objLicFunc As New LicFunc
            ' The query returns all columns of both tables. The join maps NumMot_LF to
            ' NumMot_MotL, so DescontaFerias_MotL and DiasIden_MotL are available to
            ' ValidaSeExisteAfastamentoPosterior.
            objLicFunc.Query.AddResultExpression("*")
            objLicFunc.Joins.Add("MotivoLic")
            objLicFunc.Joins.Item("MotivoLic").NumMot_LF.JoinColumn = "NumMot_MotL"
            objLicFunc.Where.NumCapRH_LF.Value = intNumCapRh
            ' The return date must lie between the two bounds. Load("AND") combines this with the
            ' employee condition.
            objLicFunc.Where.DataRet_LF.Operator = DAL.WhereParameter.Operand.BETWEEN
            objLicFunc.Where.DataRet_LF.BetweenBeginValue = dtmDataInicio
            objLicFunc.Where.DataRet_LF.BetweenEndValue = dtmDataFim
            objLicFunc.Query.Load("AND")

            Return objLicFunc
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The date is wrapped in # and formatted with the invariant culture as MM/dd/yyyy HH:mm:ss, so
    ''' Filter strings do not depend on the thread culture. For example, day 5 of month 3 at 14:00
    ''' becomes #03/05/ followed by the year and 14:00:00#.
    ''' </summary>
    Private Shared Function DataFiltro(ByVal dtm As Date) As String
        Return "#" & dtm.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

#End Region

End Class
