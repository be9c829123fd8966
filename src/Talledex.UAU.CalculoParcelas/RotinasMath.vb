' Date and rate helpers for installment calculation: 30-day-month day counting, working-day search
' against national, company and obra holidays, next due date by vencimento type, month start and
' end, and truncation of rate values. Dates travel as Integer OLE Automation serials.
' RetornarDataUtil steps a serial until DataUtil accepts it. DataUtil reads the constructor's
' clsGlobaisParcelas through BuscaBinariaXArray to choose the holiday list, and fills the
' GerFeriados passed by reference so callers can reuse it. DataTipoVenc looks up the type in the
' same globals and delegates to a GerTipoVencimento shared by all instances, handing back the
' direction flag that RetornarDataUtil takes.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Public Class RotinasMath
    ''' <summary>
    ''' Set by the constructor. ConverterSngDbl, DataUtil and DataTipoVenc read gstrTaxaJuros,
    ''' VetEmpFerGeral and ListaTvenc from it, so it must not be Nothing.
    ''' </summary>
    Private GlobaisParcelas As clsGlobaisParcelas
    ''' <summary>
    ''' Shared by every instance; created on the first DataTipoVenc call and kept afterwards.
    ''' </summary>
    Private Shared oGerTipoVenc As GerTipoVencimento

    Sub New(ByVal oGlobaisParcelas As clsGlobaisParcelas)
        GlobaisParcelas = oGlobaisParcelas
    End Sub
    ''' <summary>
    ''' When gstrTaxaJuros trimmed is "7", scales the value by 10^10, keeps at most the first ten
    ''' characters of its text, scales back and narrows to Single; otherwise returns the value
    ''' unchanged. Example: 0.12345678912 becomes 1234567891.2, is cut to 1234567891 and gives
    ''' 0.1234567891 before Single precision applies.
    ''' </summary>
    Public Function ConverterSngDbl(ByVal vntValor) As Object
        Dim strValor As String
        Dim sngValor As Single = 0

        Try
            If GlobaisParcelas.gstrTaxaJuros.Trim = "7" Then
                strValor = vntValor * 10000000000.0#
                If strValor.Length < 10 Then
                    sngValor = Single.Parse(strValor / 10000000000.0#)
                Else
                    sngValor = Single.Parse(strValor.Substring(0, 10) / 10000000000.0#)
                End If
                ConverterSngDbl = sngValor
            Else
                ConverterSngDbl = vntValor
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts days on a 30-day-month basis, recursing about one month at a time. lngTotMes is ByRef
    ''' and accumulates the running total, so its starting value is included and the caller sees the
    ''' final count in it.
    ''' </summary>
    Public Function Dias360(dtmDt1 As Date, dtmDt2 As Date, Optional ByRef lngTotMes As Integer = 0) As Integer
        Dias360 = 0

        Try

            Try
                ' Dates more than 650 months apart return 0, because the inner Catch swallows the
                ' exception; this also bounds the recursion at about 650 levels.
                If DateDiff(DateInterval.Month, dtmDt1, dtmDt2) > 650 Then
                    Throw New Exception("Rotina dias360 excedeu 650 meses de diferença entre as datas , valor informado: " & dtmDt2.ToString("dd/MM/yyyy"))
                End If
            Catch ex As Exception
                Dias360 = 0
                Exit Function
            End Try

            ' Same calendar month: count the remaining days one by one and end the recursion. If
            ' dtmDt1 is not earlier than dtmDt2, the accumulated total is returned as is.
            If DateDiff(DateInterval.Month, dtmDt1, dtmDt2) = 0 Then
                If dtmDt1 < dtmDt2 Then
                    Do
                        ' Jumping from 28 February straight to 1 March for 3 days makes February
                        ' count 30 days, and a 29 February is skipped. Example: 28/02/2024 to
                        ' 29/02/2024 gives 3.
                        If dtmDt1.ToString("dd/MM") = "28/02" Then
                            lngTotMes += 3
                            dtmDt1 = "01/03/" & dtmDt1.ToString("yyyy")
                        Else
                            dtmDt1 = dtmDt1.AddDays(1)
                            ' Stepping onto the 31st adds nothing, so 31-day months count 30; 10
                            ' Jan to 31 Jan gives 20.
                            If Day(dtmDt1) < 31 Then lngTotMes += 1
                        End If
                    Loop While dtmDt1 < dtmDt2
                End If
                Dias360 = lngTotMes
                Exit Function
            End If

            If dtmDt2 >= dtmDt1.AddMonths(1) Then
                ' A whole month adds 30 less any days lost when AddMonths clamps the day. Example:
                ' 31 Jan of a non-leap year moves to 28 Feb and adds 30 - (31 - 28) = 27, while 15
                ' Mar to 15 Apr adds 30.
                lngTotMes += 30 - (Day(dtmDt1) - Day(dtmDt1.AddMonths(1)))
                dtmDt1 = dtmDt1.AddMonths(1)
            Else
                ' Less than a month remains but the dates fall in different calendar months, so
                ' count day by day, taking at least one step.
                Do
                    If dtmDt1.ToString("dd/MM") = "28/02" Then
                        lngTotMes += 3
                        dtmDt1 = "01/03/" & dtmDt1.ToString("yyyy")
                    Else
                        dtmDt1 = dtmDt1.AddDays(1)
                        If Day(dtmDt1) < 31 Then lngTotMes += 1
                    End If
                Loop While dtmDt1 < dtmDt2
            End If

            ' Dias360 is still 0 here, so the result is what the recursive call returns, with
            ' lngTotMes carried forward.
            Return Dias360 + Dias360(dtmDt1, dtmDt2, lngTotMes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Steps one day forward when bytProrrAntec is 0 and backward otherwise, until DataUtil accepts
    ''' the day; Saturdays count as non-working because blnSabUtil is left False.
    ''' </summary>
    Public Function RetornarDataUtil(ByRef oGerFeriados As GerFeriados, ByVal lngDt As Integer, Optional ByVal bytTipo As Byte = 0,
                                         Optional ByVal intCodEmp As Integer = 0, Optional ByVal strCodObr As String = "",
                                         Optional ByVal bytProrrAntec As Byte = 0) As Date
        Try
            Dim dataAux As Double = If(bytProrrAntec = 0, 1, -1)
            Do While Not DataUtil(oGerFeriados, lngDt, bytTipo, intCodEmp, strCodObr)
                lngDt += dataAux
            Loop
            ' The dd/MM/yyyy round trip yields the date at midnight.
            RetornarDataUtil = CDate(Date.FromOADate(lngDt).ToString("dd/MM/yyyy"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False for Sundays, for Saturdays unless blnSabUtil is set, and for holidays from the
    ''' list chosen by bytTipo: 0 national, 1 company, 2 company and obra.
    ''' </summary>
    Public Function DataUtil(ByRef oGerFeriados As GerFeriados, ByVal lngDt As Integer, Optional ByVal bytTipo As Byte = 0,
                                      Optional ByVal intCodEmp As Integer = 0, Optional ByVal strCodObr As String = "",
                                      Optional ByVal blnSabUtil As Boolean = False) As Boolean

        Dim lngSemana As Integer
        Dim blnDataUtil As Boolean = False
        Dim oFeriadosEscolhido As GerFeriados = Nothing
        Dim persistirFeriados As Boolean
        Try
            blnDataUtil = False
            persistirFeriados = False

            'Inclusão do sábado como dia não útil, caso seja feito um reajuste e seja necessário
            'reajustar a parcela, será necessário incluir mais um UPDATE na DAL... 
            lngSemana = Weekday(Date.FromOADate(lngDt))
            If Not blnSabUtil Then
                '☺não está setado que o sábado é útil
                If lngSemana = vbSunday Or lngSemana = vbSaturday Then
                    Return blnDataUtil
                End If
            Else
                '☺o sábado não pode ser feriado obj agora optei
                'por colocar que o sábado será útil para qualquer 
                'opção (empresa ou obra), 
                If lngSemana = vbSunday Then
                    Return blnDataUtil
                End If
            End If
            If bytTipo = 0 Then
                '±Objetos Feriados de Nível Nacional
                intCodEmp = 0
            Else
                'está setado feriado de
                'nível empresa
                If bytTipo = 1 And BuscaBinariaXArray(intCodEmp.ToString("00000"), GlobaisParcelas.VetEmpFerGeral) >= 0 Then
                    '☺carregar feriados Nacionais
                    intCodEmp = 0
                End If
            End If

            ' Creating and filling oGerFeriados here changes the caller's variable through ByRef.
            If oGerFeriados Is Nothing Then
                'OBJETO GERAL DE FERIADOS 
                oGerFeriados = New GerFeriados
                oGerFeriados.PreencherFeriadosGeral()
            End If

            ' Company and obra holidays load only while none are held, so later calls with another
            ' intCodEmp reuse what the first load brought.
            If oGerFeriados.ItensEmpresaCount = 0 Then
                persistirFeriados = True
            End If

            'CARREGAR FERIADOS EMPRESA 
            If persistirFeriados Then
                oGerFeriados.PreencherFeriadosEmpresaEObra(intCodEmp)
                If oGerFeriados.ItensEmpresaCount = 0 Then
                    ' With no company holidays found, the day counts as working without any
                    ' holiday check.
                    Return True
                End If
            End If

            ' Serializes building the filtered list from the holiday object.
            SyncLock oGerFeriados
                Select Case bytTipo
                    '=0 - Pega o feriado somente geral.
                    Case 0 : oFeriadosEscolhido = oGerFeriados
                        '=1 - Pega o feriado da empresa.
                    Case 1 : oFeriadosEscolhido = oGerFeriados.GetListaFeriadosEmpresaFiltro(intCodEmp, "")
                        '=2 - pega o feriado somente da obra.
                    Case 2 : oFeriadosEscolhido = oGerFeriados.GetListaFeriadosEmpresaFiltro(intCodEmp, strCodObr)
                End Select
            End SyncLock

            If oFeriadosEscolhido.DataEFeriadoEmpresa(CDate(Date.FromOADate(lngDt).ToString("dd/MM/yyyy"))) Then
                Return blnDataUtil
            ElseIf Date.FromOADate(lngDt).ToString("dd/MM") <> "29/02" Then
                'AQUI VALE APENAS PARA ANOS BISSEXTOS. VERIFICA SE A 'DATA' É FERIADO. CASO SEJA 29/02
                'NÃO FAZ A VERIFICAÇÃO, POIS QUANDO NÃO FOR ANO BISSEXTO NÃO IRÁ ENCONTRA 29/02.
                If oFeriadosEscolhido.DataEFeriadoEmpresa(CDate(Date.FromOADate(lngDt).ToString("dd/MM") & "/9999")) Then
                    Return blnDataUtil
                End If
            End If
            DataUtil = True

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Binary search of column intColu over rows lngIni to UpperBound(1), using VB string
    ''' comparison, so that column must be sorted ascending in the same order. Returns the row, or
    ''' -1 when not found. lngIni is ByRef and on a miss ends at the insertion position.
    ''' </summary>
    Public Function BuscaBinariaXArray(ByVal strDado As String, ByVal Vetor As XArrayNet, Optional ByVal intColu As Integer = 0, Optional ByRef lngIni As Integer = 0) As Integer
        Dim lngFim As Integer, lngMeio As Integer, blnAchou As Boolean

        Try

            SyncLock Vetor
                If Vetor.UpperBound(1) < 0 Or Vetor.UpperBound(2) < 0 Then
                    BuscaBinariaXArray = -1
                ElseIf Vetor(lngIni, intColu) = "" Then
                    BuscaBinariaXArray = -1
                Else
                    lngFim = Vetor.UpperBound(1)
                    blnAchou = False
                    Do While blnAchou = False And lngIni <= lngFim
                        ' Example: the column holds "00003", "00010", "00025" and the search is
                        ' for "00012". Middle 1 is smaller, so lngIni becomes 2; middle 2 is
                        ' larger, so lngFim becomes 1. The loop ends with -1 and lngIni at 2.
                        lngMeio = CType(lngFim + lngIni, Integer) \ 2
                        If strDado = Vetor(lngMeio, intColu) Then
                            blnAchou = True
                        ElseIf strDado < Vetor(lngMeio, intColu) Then
                            lngFim = lngMeio - 1
                        Else
                            lngIni = lngMeio + 1
                        End If
                    Loop
                    If blnAchou Then
                        BuscaBinariaXArray = lngMeio
                    Else
                        BuscaBinariaXArray = -1
                    End If
                End If
            End SyncLock

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Takes the type from oTVenc when blnInfo is True, or looks it up uppercased in ListaTvenc,
    ''' then lets the shared GerTipoVencimento compute the next date. intPvez is passed on to
    ''' ProximaData by reference.
    ''' </summary>
    Public Function DataTipoVenc(ByVal lngDt As Integer, ByVal strTVenc As String, ByRef intPvez As Integer, Optional ByVal bytTipo As Byte = 0,
                                     Optional ByVal intCodEmp As Integer = 0, Optional ByVal strCodObr As String = "",
                                     Optional ByRef bytProrrAntec As Byte = 0, Optional ByVal oTVenc As TipoVencInfo = Nothing, Optional ByVal blnInfo As Boolean = False) As Integer
        Dim oTV As New TipoVencInfo
        Try
            If oGerTipoVenc Is Nothing Then
                oGerTipoVenc = New GerTipoVencimento
            End If

            strTVenc = strTVenc.ToUpper
            ' Reset first, so the caller sees 0 if the lookup throws; afterwards it holds the
            ' type's AntProrr_tv, fit to pass as the direction to RetornarDataUtil.
            bytProrrAntec = 0

            If blnInfo Then
                oTV = oTVenc
            Else
                If Not GlobaisParcelas.ListaTvenc.ContainsKey(strTVenc) Then
                    Throw New Exception("Não foi possível localizar o Tipo de Vencimento: " & strTVenc)
                End If
                oTV = GlobaisParcelas.ListaTvenc.Item(strTVenc)
            End If

            bytProrrAntec = oTV.AntProrr_tv

            ' ToOADate gives a Double, which is converted into the Integer serial.
            lngDt = oGerTipoVenc.ProximaData(Date.FromOADate(lngDt), oTV, intPvez, bytTipo, intCodEmp, strCodObr).ToOADate

            DataTipoVenc = lngDt

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' bytTipo 0 gives the first day of dtData's month and 1 the last; any other value returns the
    ''' date of serial 0.
    ''' </summary>
    Public Function RetornaInicioFimMes(ByVal bytTipo As Byte, ByVal dtData As Date) As Date
        RetornaInicioFimMes = Date.FromOADate(0)

        Select Case bytTipo
            Case 0 'Início do Mês
                Return CDate(dtData.ToString("MM/yyyy"))
            Case 1 'Fim do Mês
                ' Parsing "MM/yyyy" yields day 1. Adding a month and stepping back a day gives the
                ' month end: 15/02/2024 becomes 01/03/2024 minus one day, 29/02/2024.
                Dim oData As Date = CDate(dtData.ToString("MM/yyyy"))
                oData = oData.AddMonths(1)
                Return oData.AddDays(-1)
        End Select

        Return RetornaInicioFimMes
    End Function
End Class
