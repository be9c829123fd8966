' Computes due dates for payment schedule types and does business-day arithmetic against holiday
' tables, and also offers plain queries over schedule types. ProximaData reads a schedule type,
' either cached by code or passed in, and moves the start date by its frequency: a fixed date
' list, an interval, a day of the month, a weekday or a fortnight. It then applies the first-time
' offset or the repeat interval and can count or roll business days. Business-day checks go
' through RetornaDataUtil and DataUtil, which read per-company holiday recordsets that
' PreencherRsFeriados loads once and DataUtil re-filters on each call. The three lookup
' dictionaries live as long as the instance, and each is guarded by a SyncLock on itself;
' PeriodoDiaUtil, RetornarQtdeDiaUtil and CalculaDataUtil build day or minute offsets on top of
' these checks.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerTipoVencimento
    Implements IDisposable

    ''' <summary>
    ''' Holiday recordsets keyed by company code, where key 0 holds the general set; each one is
    ''' loaded once by PreencherRsFeriados and then re-filtered and re-positioned by DataUtil on
    ''' every check.
    ''' </summary>
    Private _dicRsFeriados As New Dictionary(Of Int32, UAUrecordset)
    ''' <summary>
    ''' Per-company answer to whether the "WFeriadoGeral" configuration exists; when it is True,
    ''' DataUtil treats company-type checks as general holidays.
    ''' </summary>
    Private _dicConfGerFerEmp As New Dictionary(Of Integer, Boolean)
    ''' <summary>
    ''' Schedule-type rows keyed by their code, loaded on first use; the lock on this table
    ''' serialises lookups and inserts.
    ''' </summary>
    Private _vetTipoVenc As New Hashtable()
    Private disposedValue As Boolean

    ''' <summary>
    ''' Reads through the cache and loads the code on a miss. A code with no row is never stored, so
    ''' every call for it queries again and DirectCast returns Nothing.
    ''' </summary>
    Private Function GetTipoVenc(sCodTipoVenc As String) As TipoVenc
        SyncLock _vetTipoVenc
            If Not _vetTipoVenc.ContainsKey(sCodTipoVenc) Then
                PreencherTipoVenc(sCodTipoVenc)
            End If
            Return DirectCast(_vetTipoVenc(sCodTipoVenc), TipoVenc)
        End SyncLock
    End Function

    ''' <summary> Preenche o vetor no método GetTipoVenc </summary>
    Private Sub PreencherTipoVenc(sCodTVenc As String)
        Dim oTipoVenc As TipoVenc = New TipoVenc()
        Try
            oTipoVenc.Where.Cod_tv.Value = sCodTVenc
            oTipoVenc.Query.Load()
            ' Only a code that returned at least one row is cached; this keeps the table free of
            ' empty entries.
            If oTipoVenc.DefaultView.RecordCount > 0 Then
                SyncLock _vetTipoVenc
                    _vetTipoVenc.Add(sCodTVenc, oTipoVenc)
                End SyncLock
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Computes the next due date in five stages: a frequency step, a first-time offset (iPrimVez)
    ''' or a repeat interval, an optional business-day count when Util_tv is 1, and an optional
    ''' final roll to a business day. bTipo, iCodEmp and sCodObr pick the holiday set used by
    ''' DataUtil. The time of day is dropped at the start, except where the business-day count
    ''' restarts from DtInicio.
    ''' </summary>
    Public Function ProximaData(DtInicio As Date, sCodTipoVenc As String, iPrimVez As Boolean, Optional bTipo As Byte = 0, Optional iCodEmp As Int32 = 0, Optional sCodObr As String = Nothing, Optional obterDiaUtil As Boolean = False) As Date
        Dim oTVenc As TipoVenc = New TipoVenc()
        Dim DiaTemp As Integer
        Try
            Dim dataInicio As Date = DtInicio.Date
            ' The object comes from the shared cache, so the Dia_tv assignment in case 2 is made
            ' on the cached instance.
            oTVenc = GetTipoVenc(sCodTipoVenc)
            Select Case oTVenc.Freq_tv
                'Data
                Case 0
                    ' On a first generation the first listed date is taken; otherwise the first
                    ' row later than the start is taken. If no row qualifies, the start date is
                    ' kept.
                    Dim rs As UAUrecordset = RetornaDTTipoVenc(oTVenc.Cod_tv)
                    For i As Integer = 0 To rs.RecordCount - 1
                        If iPrimVez Then
                            'Se for geração da primeira conta
                            'Pega a data do DTTipoVenc
                            dataInicio = CDate(rs.Fields("Data_dtv").Value)
                            Exit For
                        Else
                            'Compara a data, para encontrar a próxima data
                            'no array de parcelas
                            If CDate(dataInicio) < rs.Fields("Data_dtv").Value Then
                                dataInicio = rs.Fields("Data_dtv").Value
                                Exit For
                            End If

                        End If
                        rs.MoveNext()
                    Next i

                'Intervalo
                Case 1
                    ' Units are D for days, M for months and A for years, and any other letter
                    ' leaves the date unchanged. Because the interval is applied here, the
                    ' repeat-interval step further down skips frequency 1.
                    Select Case oTVenc.TipoInt_tv
                        Case "D"
                            dataInicio = dataInicio.AddDays(oTVenc.Interv_tv)
                        Case "M"
                            dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)
                        Case "A"
                            dataInicio = dataInicio.AddYears(oTVenc.Interv_tv)
                    End Select

                    'Dia
                Case 2
                    Dim eDataValida As Boolean = True
                    If oTVenc.Dia_tv = 0 Then
                        'se o dia para este vencimento esta zero, pega o dia da inicio mesmo
                        oTVenc.Dia_tv = dataInicio.Day
                    End If
                    ' Lowers the day until "day/MM/yyyy" parses as a date. For example, day 31 in
                    ' February 2023 tries 31, 30 and 29 before it settles on 28, and eDataValida
                    ' turns False to record the clamp.
                    DiaTemp = oTVenc.Dia_tv
                    'valida o dia, caso esteja indo para o proximo mes, devido menor numero de dias nele
                    'evita que no caso de um 31 caia no outro mes, por isso o for, diminuindo um dia, ate que haja data valida
                    While Not IsDate(CStr(DiaTemp) & "/" & dataInicio.ToString("MM/yyyy"))
                        DiaTemp -= 1
                        eDataValida = False
                    End While
                    ' DiaTemp keeps the clamped day, and the business-day count uses it later when
                    ' the interval unit is M.
                    dataInicio = New DateTime(dataInicio.Year, dataInicio.Month, DiaTemp)
                    'Verifica se a data obtida esta alem do dia informado no tipo de vencimento.
                    If Not iPrimVez AndAlso Not eDataValida Then
                        'pois o ultimo passo do processo e setar para o primeiro dia, ja foi adicionado um mes,
                        'entao ao voltar, no caso de tipos de datas validas em dia de vencimento, perederia uma competencia,
                        'desta forma, so entra aqui ao iniciar um vencimento novo
                        dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)

                        ' After the month shift the day is clamped again from the configured day.
                        ' For example, 28 Feb plus one month with day 31 gives 31 Mar, and the
                        ' early return skips the offset, interval and business-day stages.
                        DiaTemp = oTVenc.Dia_tv
                        'evita que no caso de um 31 caia no outro mes, por isso o for, diminuindo um dia, ate que haja data valida
                        While Not IsDate(CStr(DiaTemp) & "/" & dataInicio.ToString("MM/yyyy"))
                            DiaTemp -= 1
                        End While
                        dataInicio = New DateTime(dataInicio.Year, dataInicio.Month, DiaTemp)
                        Return dataInicio
                    End If
                'Semanal
                Case 3
                    ' Weekday returns 1 for Sunday through 7 for Saturday, so Dia_tv is compared
                    ' on that scale. Each of the 8 passes adds one day until the weekday matches,
                    ' and a date that already matches is left as it is.
                    For y As Byte = 0 To 7
                        If Weekday(dataInicio) <> oTVenc.Dia_tv Then dataInicio = DateAdd(DateInterval.Weekday, 1, CDate(dataInicio))
                    Next
                'Quinzenal
                Case 4
                    'Se o dia for até 15, retorna o último dia do mês corrente,
                    'senão retorna o dia 15 do próximo mês.

                    If Day(dataInicio) <= 15 Then
                        ' Goes to the first of the month, adds one month and subtracts one day.
                        ' For example, 10/03/2024 becomes 31/03/2024.
                        dataInicio = DateAdd("d", -1, DateAdd("m", 1, CDate("01/" & dataInicio.ToString("MM/yyyy"))))
                    Else
                        ' For a day after the 15th, for example 20/03/2024, the result is
                        ' 15/04/2024.
                        dataInicio = DateAdd("m", 1, CDate("15/" & dataInicio.ToString("MM/yyyy")))
                    End If
            End Select

            ' A numeric field compared with Nothing is compared with zero, so any nonzero offset
            ' in TipoCont_tv units shifts the first due date.
            If iPrimVez AndAlso oTVenc.Inicio_tv <> Nothing Then
                Select Case oTVenc.TipoCont_tv
                    Case "D"
                        dataInicio = dataInicio.AddDays(oTVenc.Inicio_tv)
                    Case "M"
                        dataInicio = dataInicio.AddMonths(oTVenc.Inicio_tv)
                    Case "A"
                        dataInicio = dataInicio.AddYears(oTVenc.Inicio_tv)
                End Select
            End If

            ' Frequency 1 is excluded because case 1 already added the interval. For other
            ' frequencies a nonzero interval moves a repeat date forward once more.
            If Not iPrimVez AndAlso (oTVenc.Freq_tv <> "1" AndAlso oTVenc.Interv_tv <> Nothing) Then
                Select Case oTVenc.TipoInt_tv
                    Case "D"
                        dataInicio = dataInicio.AddDays(oTVenc.Interv_tv)
                    Case "M"
                        dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)
                    Case "A"
                        dataInicio = dataInicio.AddYears(oTVenc.Interv_tv)
                End Select
            End If


            ' Business days are counted rather than calendar days. For unit M the count is
            ' DiaTemp, the clamped day from case 2, which is zero for the other frequencies. For
            ' example, 10/04 with DiaTemp 10 restarts from 31/03 and ends on the 10th business day
            ' after it.
            If oTVenc.Util_tv = 1 Then
                PreencherRsFeriados(iCodEmp)

                Dim numeroDiasData As Long
                Dim counter As Short
                Dim dataTemp As Date
                If oTVenc.TipoInt_tv = "M" Then
                    numeroDiasData = DiaTemp
                    dataTemp = dataInicio.AddDays(-numeroDiasData)
                Else
                    ' For units other than M the calendar gap between the original start and the
                    ' computed date becomes a business-day count from DtInicio. For example, 5
                    ' days from a Friday, with no holidays, lands on the next Friday.
                    numeroDiasData = DateDiff(DateInterval.Day, DtInicio, dataInicio)
                    dataTemp = DtInicio
                End If

                ' Each step adds one day and then rolls forward past weekends and holidays,
                ' because RetornaDataUtil is called without bProrrAntec. A count of zero or less
                ' leaves dataTemp as it is.
                For counter = 1 To numeroDiasData
                    dataTemp = dataTemp.AddDays(1)
                    dataTemp = RetornaDataUtil(dataTemp, bTipo, iCodEmp, sCodObr)
                Next
                dataInicio = dataTemp
            End If

            ' The final roll goes forward or backward according to AntProrr_tv. It is applied
            ' after the business-day count, so it only matters when that count left a non-business
            ' day.
            If obterDiaUtil Then
                dataInicio = RetornaDataUtil(dataInicio, bTipo, iCodEmp, sCodObr, oTVenc.AntProrr_tv)
            End If

            Return dataInicio

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Performs the same stages as the other overload, but on a schedule type supplied by the
    ''' caller, so it neither touches nor fills the cache. It has no final obterDiaUtil roll, and
    ''' AntProrr_tv is never applied here.
    ''' </summary>
    Public Function ProximaData(DtInicio As Date, oTipoVenc As TipoVencInfo, iPrimVez As Boolean, Optional bTipo As Byte = 0, Optional iCodEmp As Int32 = 0, Optional sCodObr As String = Nothing) As Date
        Dim oTVenc As TipoVencInfo = oTipoVenc
        Dim DiaTemp As Integer
        Try

            Dim dataInicio As Date = DtInicio.Date
            Select Case oTVenc.Freq_tv
                'Data
                Case 0
                    Dim rs As UAUrecordset = RetornaDTTipoVenc(oTVenc.Cod_tv)
                    For i As Integer = 0 To rs.RecordCount - 1
                        If iPrimVez Then
                            'Se for geração da primeira conta
                            'Pega a data do DTTipoVenc
                            dataInicio = CDate(rs.Fields("Data_dtv").Value)
                            Exit For
                        Else
                            'Compara a data, para encontrar a próxima data
                            'no array de parcelas
                            If CDate(dataInicio) < rs.Fields("Data_dtv").Value Then
                                dataInicio = rs.Fields("Data_dtv").Value
                                Exit For
                            End If

                        End If
                        rs.MoveNext()
                    Next i

                'Intervalo
                Case 1
                    Select Case oTVenc.TipoInt_tv
                        Case "D"
                            dataInicio = dataInicio.AddDays(oTVenc.Interv_tv)
                        Case "M"
                            dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)
                        Case "A"
                            dataInicio = dataInicio.AddYears(oTVenc.Interv_tv)
                    End Select

                    'Dia
                Case 2
                    Dim eDataValida As Boolean = True
                    If oTVenc.Dia_tv = 0 Then
                        'se o dia para este vencimento esta zero, pega o dia da inicio mesmo
                        oTVenc.Dia_tv = dataInicio.Day
                    End If
                    DiaTemp = oTVenc.Dia_tv
                    'valida o dia, caso esteja indo para o proximo mes, devido menor numero de dias nele
                    'evita que no caso de um 31 caia no outro mes, por isso o for, diminuindo um dia, ate que haja data valida
                    While Not IsDate(CStr(DiaTemp) & "/" & dataInicio.ToString("MM/yyyy"))
                        DiaTemp -= 1
                        eDataValida = False
                    End While
                    dataInicio = New DateTime(dataInicio.Year, dataInicio.Month, DiaTemp)
                    'Verifica se a data obtida esta alem do dia informado no tipo de vencimento.
                    If Not iPrimVez AndAlso Not eDataValida Then
                        'pois o ultimo passo do processo e setar para o primeiro dia, ja foi adicionado um mes,
                        'entao ao voltar, no caso de tipos de datas validas em dia de vencimento, perederia uma competencia,
                        'desta forma, so entra aqui ao iniciar um vencimento novo
                        dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)

                        DiaTemp = oTVenc.Dia_tv
                        'evita que no caso de um 31 caia no outro mes, por isso o for, diminuindo um dia, ate que haja data valida
                        While Not IsDate(CStr(DiaTemp) & "/" & dataInicio.ToString("MM/yyyy"))
                            DiaTemp -= 1
                        End While
                        dataInicio = New DateTime(dataInicio.Year, dataInicio.Month, DiaTemp)
                        Return dataInicio
                    End If
                'Semanal
                Case 3
                    For y As Byte = 0 To 7
                        If Weekday(dataInicio) <> oTVenc.Dia_tv Then dataInicio = DateAdd(DateInterval.Weekday, 1, CDate(dataInicio))
                    Next
                'Quinzenal
                Case 4
                    'Se o dia for até 15, retorna o último dia do mês corrente,
                    'senão retorna o dia 15 do próximo mês.

                    If Day(dataInicio) <= 15 Then
                        dataInicio = DateAdd("d", -1, DateAdd("m", 1, CDate("01/" & dataInicio.ToString("MM/yyyy"))))
                    Else
                        dataInicio = DateAdd("m", 1, CDate("15/" & dataInicio.ToString("MM/yyyy")))
                    End If
            End Select

            If iPrimVez AndAlso oTVenc.Inicio_tv <> Nothing Then
                Select Case oTVenc.TipoCont_tv
                    Case "D"
                        dataInicio = dataInicio.AddDays(oTVenc.Inicio_tv)
                    Case "M"
                        dataInicio = dataInicio.AddMonths(oTVenc.Inicio_tv)
                    Case "A"
                        dataInicio = dataInicio.AddYears(oTVenc.Inicio_tv)
                End Select
            End If

            If Not iPrimVez AndAlso (oTVenc.Freq_tv <> "1" AndAlso oTVenc.Interv_tv <> Nothing) Then
                Select Case oTVenc.TipoInt_tv
                    Case "D"
                        dataInicio = dataInicio.AddDays(oTVenc.Interv_tv)
                    Case "M"
                        dataInicio = dataInicio.AddMonths(oTVenc.Interv_tv)
                    Case "A"
                        dataInicio = dataInicio.AddYears(oTVenc.Interv_tv)
                End Select
            End If


            If oTVenc.Util_tv = 1 Then
                PreencherRsFeriados(iCodEmp)

                Dim numeroDiasData As Long
                Dim counter As Short
                Dim dataTemp As Date
                If oTVenc.TipoInt_tv = "M" Then
                    numeroDiasData = DiaTemp
                    dataTemp = dataInicio.AddDays(-numeroDiasData)
                Else
                    ' DtInicio still carries its time of day here, and dataTemp restarts from it,
                    ' so the business-day count can return a time that is not midnight.
                    numeroDiasData = DateDiff(DateInterval.Day, DtInicio, dataInicio)
                    dataTemp = DtInicio
                End If

                For counter = 1 To numeroDiasData
                    dataTemp = dataTemp.AddDays(1)
                    dataTemp = RetornaDataUtil(dataTemp, bTipo, iCodEmp, sCodObr)
                Next
                dataInicio = dataTemp
            End If


            Return dataInicio

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>Verifica se a data de vencimento <paramref name="DtInicio"/> salva pelo usuario é menor que a data em que calculamos para o proximo vencimento,
    ''' caso seja o processo altera a data de vencimento para a próxima data de ocorrência, a data padrão é o proximo dia da data original</summary>
    ''' <param name="drlinha">opcional</param>
    Public Function ProximaDataInfoUau(DtInicio As Date, sCodTipoVenc As String, iPrimVez As Boolean, Optional drlinha As DataRow = Nothing) As Date

        Dim dtResult As Date
        Dim oTVenc As New TipoVenc()
        Try

            ' The first result uses the cached schedule type and default holiday settings, while
            ' oTVenc is reloaded fresh from the database only to read Freq_tv for the rules below.
            dtResult = ProximaData(DtInicio, sCodTipoVenc, iPrimVez)
            oTVenc = ConsultarTipoVencimentoPorChave(sCodTipoVenc)
            'calcula para que tipos de vencimento, dia e semanal nao peguem o mesmo dia proximo vencimento
            'utiliza a data da ultima execução, verificando se é hoje nossa data de inicio para o ultimo execução na proxima vez, se necessario, ficando valida a regra
            'casos de arquivos enviados em dia que execução nao é realizada irao ter o mesmo tratamento, contando o dia como execução e pulando para o proximo
            If Not drlinha Is Nothing AndAlso Not IsDBNull(drlinha("DataUltimaExec_Iagd")) AndAlso ((oTVenc.Freq_tv = 1) Or (oTVenc.Freq_tv = 3) Or (oTVenc.Freq_tv = 4)) Then
                ' For interval, weekly and fortnightly types the result takes the hour and minute
                ' of the last execution. If that moment has already passed, the date is advanced
                ' once more as a repeat.
                dtResult = New Date(dtResult.Year, dtResult.Month, dtResult.Day, CDate(drlinha("DataUltimaExec_Iagd")).Hour, CDate(drlinha("DataUltimaExec_Iagd")).Minute, 0)

                If dtResult <= Now Then
                    dtResult = ProximaData(dtResult, sCodTipoVenc, False)
                End If
            End If

            'calcula para que tipos de vencimento, data tipo mensal e anual nao peguem o mesmo ano proximo vencimento
            If oTVenc.Freq_tv = 2 And (dtResult.Date = DtInicio.Date) Then
                ' A day-of-month type that returns the start day is pushed one period further, and
                ' pushed again if that lands on today.
                dtResult = ProximaData(dtResult, sCodTipoVenc, False)

                If (dtResult.Date = Now.Date) Then
                    dtResult = ProximaData(dtResult, sCodTipoVenc, False)
                End If
            End If

            ' This compares full date and time. With a row whose last execution is set, the
            ' fallback is the day after DataProxExec once that time has passed, or else the day
            ' after the result. A row with no last execution leaves the result unchanged, and with
            ' no row at all the result moves one day.
            If DtInicio = dtResult Then
                If Not drlinha Is Nothing Then
                    If Not IsDBNull(drlinha("DataUltimaExec_Iagd")) Then
                        Dim dataUltExec As Date = CDate(drlinha("DataUltimaExec_Iagd"))
                        If Not IsDBNull(drlinha("DataProxExec")) Then
                            Dim dataProxExec As Date = CDate(drlinha("DataProxExec"))
                            If Now > dataProxExec Then
                                dtResult = dataProxExec.AddDays(1)
                            Else
                                dtResult = dtResult.AddDays(1)
                            End If
                        Else
                            dtResult = dtResult.AddDays(1)
                        End If
                    End If
                Else
                    dtResult = dtResult.AddDays(1)
                End If
            End If

            Return dtResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Retorna as datas cadastradas para o tipo de vencimento </summary>
    Private Function RetornaDTTipoVenc(sTipoVenc As String) As UAUrecordset
        Dim oDataTVenc As New DataTVenc()

        oDataTVenc.Where.CodTV_dtv.Value = sTipoVenc
        oDataTVenc.Query.AddOrderBy("CodTV_dtv", WhereParameter.Dir.ASC)
        ' ProximaData case 0 walks this recordset from its first row and reads Data_dtv from each
        ' row.
        oDataTVenc.Query.Load("AND")

        Return oDataTVenc.DefaultView
    End Function

    ''' <summary> Metodo que verifica se a data não é um final de semana ou feriado, caso seja, vai até o próximo dia que é válido </summary>
    ''' <param name="dt">Data</param>
    ''' <param name="bTipo">Tipo Feriado</param>
    ''' <param name="iCodEmp">Empresa</param>
    ''' <param name="sCodObra">Obra</param>
    ''' <param name="bProrrAntec">oTVenc.AntProrr_tv</param>
    ''' <returns>Data Válida</returns>
    Public Function RetornaDataUtil(dt As Date, Optional bTipo As Byte = 0, Optional iCodEmp As Int32 = 0, Optional sCodObra As String = "", Optional bProrrAntec As Byte = 0) As Date
        Try
            Dim iNum As Double
            ' A value of 0 (Prorroga) steps forward and any other value (Antecipa) steps backward.
            ' The loop repeats until DataUtil accepts the date, so a business-day input is
            ' returned unchanged.
            If bProrrAntec = 0 Then iNum = 1 Else iNum = -1
            While DataUtil(dt, bTipo, iCodEmp, sCodObra) = False
                dt = dt.AddDays(iNum)
            End While
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Verifica se uma determinada data é feriado </summary>
    ''' <param name="dt">Data a ser analisada</param>
    ''' <param name="bTipo">Se o filtro do feriado é pela empresa/obra</param>
    ''' <param name="iCodEmp">Código da empresa</param>
    ''' <param name="sCodObra">Código da obra</param>
    ''' <returns>True para DataUtil, False para feriado ou fim de semana</returns>
    Public Function DataUtil(dt As Date, bTipo As Byte, iCodEmp As Int32, sCodObra As String, Optional SabadoDiaUtil As Boolean = False) As Boolean

        Dim rsFer As New UAUrecordset()
        Dim sFilter As String = ""
        ' Weekday 1 is Sunday and 7 is Saturday. Saturday counts as a business day only when
        ' SabadoDiaUtil is True.
        Dim diaSemana As Integer = Weekday(dt)
        If SabadoDiaUtil = False Then
            If diaSemana = 1 Or diaSemana = 7 Then
                Return False
            End If
        Else
            If diaSemana = 1 Then
                Return False
            End If
        End If

        ' The type-0 check and the company check with WFeriadoGeral both switch to the general set
        ' under key 0. In the company case the filter below then becomes "Emp_Fer = 0", which
        ' every general row matches.
        If bTipo = 0 Then '0 - Feriados Gerais
            iCodEmp = 0 'caso popup informe a empresa, mas o tipo é geral
        ElseIf bTipo = 1 And GetConfigGeraisFeriadosEmp(iCodEmp) = True Then
            iCodEmp = 0
        End If

        ' The filter selects one of three sets: no filter for general holidays, Emp_Fer for the
        ' company, or "company-obra" in EmpObra_Fer for the obra. For example, company 3 and obra
        ' "A1" give EmpObra_Fer = '3-A1'.
        Select Case bTipo
            Case 0 'Feriados Gerais
                sFilter = ""
            Case 1 'Empresa
                sFilter = "Emp_Fer = " & iCodEmp
            Case 2 'Obra
                sFilter = "EmpObra_Fer = '" & iCodEmp & "-" & Replace(sCodObra, "'", "''") & "'"
        End Select

        ' The recordset is shared per company, so the filter persists between calls, and it is
        ' reassigned only when a different one is needed.
        If GetRsFeriados(iCodEmp).Filter.ToString() <> sFilter Then
            GetRsFeriados(iCodEmp).Filter = sFilter
        End If

        ' An empty filtered set means there are no holidays to match, so only the weekend rule
        ' applies.
        If GetRsFeriados(iCodEmp).RecordCount = 0 Then
            Return True
        End If
        GetRsFeriados(iCodEmp).MoveFirst()
        ' Data_Fer is text, so the date is searched as text in dd/MM/yyyy form, for example
        ' '25/12/2024'. A match means the date is a holiday.
        GetRsFeriados(iCodEmp).Find("Data_Fer = '" & dt.ToString("dd/MM/yyyy") & "'")


        If GetRsFeriados(iCodEmp).EOF = False Then
            Return False
        End If

        'Caso não tenha achado o feriado específico, procura por ele fixo
        GetRsFeriados(iCodEmp).MoveFirst()
        ' Fixed holidays are stored with the year 9999 by the loading query, so 25/12/2024 is
        ' searched again as '25/12/9999'.
        GetRsFeriados(iCodEmp).Find("Data_Fer = '" & dt.ToString("dd/MM") & "/9999'")

        If GetRsFeriados(iCodEmp).EOF = False Then
            Return False
        End If

        Return True

    End Function

    '*****************************************************************************
    'RetornarQtdeDiaUtil
    '-----------------------------------------------------------------------------
    'Descricao..: Função retorna a quantidade de dias úteis entre duas datas
    '*****************************************************************************
    Public Function RetornarQtdeDiaUtil(DataInicial As Date, DataFinal As Date, _
                                        Optional CodigoEmpresa As Integer = 0, _
                                        Optional CodigoObra As String = "", _
                                        Optional SabadoDiaUtil As Boolean = False) As Integer
        Try
            Dim intQuantidadeDias As Integer
            Dim DataAuxiliar As Date

            DataAuxiliar = DataInicial
            While DataAuxiliar <= DataFinal
                ' The holiday type is looked up from the obra on every day of the range, both ends
                ' included. For example, Monday to Sunday with no holidays counts 5 days, or 6
                ' with SabadoDiaUtil, and a start after the end returns 0.
                If DataUtil(DataAuxiliar, RetornarTipoValidaFeriado(CodigoEmpresa, CodigoObra), CodigoEmpresa, CodigoObra, SabadoDiaUtil) = True Then
                    intQuantidadeDias = intQuantidadeDias + 1
                End If
                DataAuxiliar = DateAdd("d", 1, DataAuxiliar)
            End While

            Return intQuantidadeDias
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one UNION query per company key and stores its result. A nested call from
    ''' GetRsFeriados runs on the same thread, and that thread already holds this re-entrant lock.
    ''' </summary>
    Private Sub PreencherRsFeriados(iCodEmp As Int32)
        Dim SelectFeriados As String
        Dim eSql As New SqlClientEntity()

        SyncLock (_dicRsFeriados)
            If (_dicRsFeriados.ContainsKey(iCodEmp)) Then Return

            ' Key 0 gathers national, municipal and state holidays with Emp_Fer 0 and no obra. SQL
            ' Server style 103 gives dd/mm/yyyy, and fixed holidays keep their first five
            ' characters plus '/9999'.
            If iCodEmp = 0 Then
                SelectFeriados = "SELECT Distinct 0 as Emp_Fer, " &
                  "NULL AS EmpObra_Fer, " &
                  "(Case When Fixo_FerNac = 1 then Left(convert(varchar,DataFeriado_FerNac,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerNac,103) end) as Data_Fer, " &
                  "Fixo_FerNac as Fixo_Fer, " &
                  "0 As EmpAtiva_Fer  " &
                  "FROM FeriadoNacional "

                ' UNION, as opposed to UNION ALL, drops duplicate rows between the parts.
                SelectFeriados = SelectFeriados & " Union " & _
                  " SELECT 0 as Emp_Fer, " &
                  "NULL AS EmpObra_Fer, " &
                  "(Case When Fixo_FerMun = 1 then Left(convert(varchar,DataFeriado_FerMun,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerMun,103) end) as Data_Fer, " &
                  "Fixo_FerMun as Fixo_Fer, " &
                  " 0 As EmpAtiva_Fer " &
                  " FROM FeriadoMunicipal "

                SelectFeriados = SelectFeriados & " Union " & _
                  " SELECT 0 as Emp_Fer, " &
                  "NULL AS EmpObra_Fer, " &
                  "(Case When Fixo_FerEst = 1 then Left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, " &
                  "Fixo_FerEst as Fixo_Fer, " &
                  "0 As EmpAtiva_Fer  " &
                  "FROM FeriadoEstadual "
            Else
                'Feriados da empresa de emissao da fatura
                'SELECT Feriados Nacionais
                SelectFeriados = "SELECT Codigo_emp as Emp_Fer, " &
                    "NULL AS EmpObra_Fer, " &
                    "(Case When Fixo_FerNac = 1 then Left(convert(varchar,DataFeriado_FerNac,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerNac,103) end) as Data_Fer, " &
                    "Fixo_FerNac as Fixo_Fer, " &
                    "Codigo_emp As EmpAtiva_Fer  " &
                    "FROM Empresas INNER JOIN Cidades ON Empresas.NumCid_emp = Cidades.Num_cid " &
                    "      INNER JOIN FeriadoNacional ON Cidades.CodNacao_cid = FeriadoNacional.CodNacao_FerNac " &
                    " Where Codigo_emp = " & iCodEmp


                'Estadual
                SelectFeriados = SelectFeriados & " Union " & _
                    " SELECT Codigo_emp, " &
                    "NULL AS EmpObra_Fer, " &
                    " (Case When Fixo_FerEst = 1 then left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, " &
                    " Fixo_FerEst, Codigo_emp as EmpAtiva_Fer  " &
                    " FROM Cidades INNER JOIN Empresas ON " &
                    "      Cidades.Num_cid = Empresas.NumCid_emp INNER JOIN FeriadoEstadual ON " &
                    "      Cidades.DescUF_cid = FeriadoEstadual.DescUf_FerEst AND " &
                    "      Cidades.CodNacao_cid = FeriadoEstadual.CodNacao_FerEst " &
                    " Where Codigo_emp = " & iCodEmp

                'SELECT Feriados Municipais
                SelectFeriados = SelectFeriados & " Union " & _
                    " SELECT Codigo_emp, " &
                    "Null as EmpObra_Fer, " &
                    " (Case When Fixo_FerMun = 1 then left(convert(varchar,DataFeriado_FerMun,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerMun,103) end) as Data_Fer, " &
                    " Fixo_FerMun, Codigo_emp as EmpAtiva_Fer  " &
                    " FROM FeriadoMunicipal INNER JOIN Cidades ON FeriadoMunicipal.NumCid_FerMun = Cidades.Num_cid " &
                    "      Inner Join Empresas ON Cidades.Num_cid = Empresas.NumCid_emp " &
                    " Where Codigo_emp = " & iCodEmp

                'Feriados da empresa de emissao da fatura X obra
                ''------------------------------------------------------
                'select Feriados Nacionais da obra
                SelectFeriados = SelectFeriados & " Union " & _
                    " SELECT NULL AS Emp_Fer, " &
                    "cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, " &
                    " (Case When Fixo_FerNac = 1 then left(convert(varchar,DataFeriado_FerNac,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerNac,103) end) as Data_Fer, " &
                    " Fixo_FerNac, Empresa_obr as EmpAtiva_Fer  " &
                    " FROM Cidades INNER JOIN FeriadoNacional ON Cidades.CodNacao_cid = FeriadoNacional.CodNacao_FerNac " &
                    " INNER JOIN Obras ON Cidades.Num_cid = Obras.NumCid_obr " &
                    " Where Empresa_obr = " & iCodEmp

                'SELECT Feriados Estaduais
                SelectFeriados = SelectFeriados & " Union " & _
                    " SELECT NULL AS Emp_Fer, " &
                    "cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, " &
                    " (Case When Fixo_FerEst = 1 then left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, " &
                    " Fixo_FerEst, Empresa_obr as EmpAtiva_Fer  " &
                    " FROM Cidades INNER JOIN Obras ON Cidades.Num_cid = Obras.NumCid_obr" & _
                    " INNER JOIN  FeriadoEstadual ON Cidades.DescUF_cid = FeriadoEstadual.DescUf_FerEst AND " & _
                    " Cidades.CodNacao_cid = FeriadoEstadual.CodNacao_FerEst " & _
                    " Where Empresa_obr = " & iCodEmp

                'SELECT Feriados Municipais
                SelectFeriados = SelectFeriados & " Union " & _
                    " SELECT   Null as Emp_Fer, " &
                    "cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, " &
                    " (Case When Fixo_FerMun = 1 then left(convert(varchar,DataFeriado_FerMun,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerMun,103) end) as Data_Fer, " &
                    " Fixo_FerMun, Empresa_obr as EmpAtiva_Fer  " &
                    " FROM FeriadoMunicipal INNER JOIN Cidades ON FeriadoMunicipal.NumCid_FerMun = Cidades.Num_cid " &
                    " INNER JOIN Obras ON Cidades.Num_cid = Obras.NumCid_obr " &
                    " Where Empresa_obr = " & iCodEmp

                ' Only the company query is ordered, and the general query keeps the order the
                ' server returns. The company query has company-level rows, keyed by Emp_Fer and
                ' taken from the company's city, and obra-level rows, keyed by "empresa-obra" and
                ' taken from each obra's city.
                SelectFeriados &= " Order By EmpAtiva_Fer, Emp_Fer, EmpObra_Fer, Data_Fer"

            End If

            _dicRsFeriados(iCodEmp) = eSql.LoadSqlRecordset(SelectFeriados)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns the cached recordset and loads it on first request.
    ''' </summary>
    Private Function GetRsFeriados(iCodEmp As Int32) As UAUrecordset
        SyncLock (_dicRsFeriados)
            If Not _dicRsFeriados.ContainsKey(iCodEmp) Then
                PreencherRsFeriados(iCodEmp)
            End If

            Return _dicRsFeriados(iCodEmp)
        End SyncLock
    End Function

    ''' <summary>
    ''' Each company is queried once, and both True and False answers are cached for the life of the
    ''' instance.
    ''' </summary>
    Private Function GetConfigGeraisFeriadosEmp(icodemp As Integer) As Boolean
        SyncLock (_dicConfGerFerEmp)
            If Not _dicConfGerFerEmp.ContainsKey(icodemp) Then
                _dicConfGerFerEmp(icodemp) = ExisteConfigGeraisFeriadosEmp(icodemp)
            End If

            Return _dicConfGerFerEmp(icodemp)
        End SyncLock
    End Function

    Public Function ExisteConfigGeraisFeriadosEmp(icodEmp As Int32) As Boolean
        Dim config As New ConfigGerais()

        config.Query.AddResultColumn("Item_cfg")
        ' The item name is "Emp" followed by the company code, for example "Emp12". Whatever Load
        ' reports is taken as the existence answer.
        config.Where.Configuracao_cfg.Value = "WFeriadoGeral"
        config.Where.Item_cfg.Value = "Emp" & icodEmp.ToString()

        Return config.Query.Load()
    End Function

    ''' <summary>
    ''' These values line up with bProrrAntec in RetornaDataUtil: 0 steps forward and 1 steps
    ''' backward.
    ''' </summary>
    Public Enum TipoDataUtil As Byte
        Prorroga = 0
        Antecipa = 1
    End Enum

    ''' <summary>
    ''' The members count 0, 1 and 2. PeriodoDiaUtil passes them as bTipo, so they select the
    ''' general, company and obra filters in DataUtil.
    ''' </summary>
    Public Enum TipoValidacaoDiaUtil As Byte
        ''' <summary>Informa que a valid0cao de feriados deverá verificar tanto de empresa, obra ou nacionais e estaduais da localidade da Empresa</summary>
        TodosFeriados
        ''' <summary>Informa que a valid11cao de feriados deverá considerar somente da Empresa</summary>
        EnderecoEmpresa
        ''' <summary>Informa que a valid11cao de feriados deverá considerar feriados nacionais e os feriados estaduais e municipais do endereço da Obra Selecionada</summary>
        EnderecoObra
    End Enum

    ''' <summary>
    ''' Always queries the database and bypasses the _vetTipoVenc cache.
    ''' </summary>
    Public Function ConsultarTipoVencimentoPorChave(sCodTipoVenc As String) As TipoVenc
        Dim tipoVenc As New TipoVenc

        tipoVenc.Where.Cod_tv.Value = sCodTipoVenc
        tipoVenc.Query.Load()

        Return tipoVenc
    End Function

    Public Function ConsultarTipoVencimento() As TipoVenc
        Dim tipoVenc As New TipoVenc
        tipoVenc.Query.Load()

        Return tipoVenc
    End Function

    Public Function ConsultarTipoVencimentoAtivoPorStatus(Status As enumStatusTipoVenc) As TipoVenc
        Dim TipoVencimento As New TipoVenc

        'Todos traz os Ativo e Inativo
        If Status <> enumStatusTipoVenc.Todos Then
            TipoVencimento.Where.AtInat_tv.Value = Status
        End If
        TipoVencimento.Query.AddOrderBy("Descr_tv", WhereParameter.Dir.ASC)
        TipoVencimento.Query.Load()
        Return TipoVencimento
    End Function

    Public Function ConsultarTipoVencimentoPorTipoFreq(TipoFreq As String, Status As enumStatusTipoVenc) As TipoVenc
        Dim TipoVencimento As New TipoVenc

        TipoVencimento.Where.TipoInt_tv.Value = TipoFreq
        TipoVencimento.Where.AtInat_tv.Value = Status

        TipoVencimento.Query.AddOrderBy("Descr_tv", WhereParameter.Dir.ASC)
        TipoVencimento.Query.Load()

        Return TipoVencimento
    End Function

    ''' <summary>
    ''' Moves a date by a number of business days or, when the "WWorkflowEmHoras" setting is "Sim",
    ''' by a number of working minutes within configured office hours. The two modes exclude each
    ''' other.
    ''' </summary>
    Public Function PeriodoDiaUtil(dataAtual As Date, periodo As Long, Optional tpValidacaoDiaUtil As TipoValidacaoDiaUtil = TipoValidacaoDiaUtil.TodosFeriados, Optional empresa As Integer = 0, Optional obra As String = Nothing) As Date
        Dim TipoProror As TipoDataUtil = TipoDataUtil.Antecipa
        Dim multiplicador As Integer

        Try
            Dim configUAU As New GerConfiguracoesUAU
            Dim WorkFlowHoras As Boolean = False
            WorkFlowHoras = configUAU.ConsultarConfigGerais("ConfGeral", "WWorkflowEmHoras", "-1").Equals("Sim")

            ' A positive period steps forward with Prorroga. A negative or zero period keeps
            ' Antecipa, so any roll in hours mode then goes backward. Zero leaves multiplicador at
            ' 0, and the day loop does not run.
            If periodo > 0 Then
                multiplicador = 1
                TipoProror = TipoDataUtil.Prorroga
            ElseIf periodo < 0 Then
                multiplicador = -1
            End If

            ' Each step moves one day in the period's direction and then rolls to a business day
            ' in that same direction. For example, Friday plus 2 with no holidays passes Saturday,
            ' rolls to Monday, and ends on Tuesday.
            If Not WorkFlowHoras Then
                For w As Integer = 1 To periodo * multiplicador
                    dataAtual = dataAtual.AddDays(multiplicador)
                    dataAtual = RetornaDataUtil(dataAtual, tpValidacaoDiaUtil, empresa, obra, TipoProror)
                Next
            End If

            If WorkFlowHoras Then

                Dim HInicio As String = configUAU.ConsultarConfigGerais("ConfGeral", "WhoraInicio", "")
                Dim HFim As String = configUAU.ConsultarConfigGerais("ConfGeral", "WhoraFim", "")

                ' Hours mode works only when both office-hour settings are non-empty, and
                ' otherwise the date is returned unchanged.
                If Len(HInicio) > 0 And Len(HFim) > 0 Then
                    Dim quantMinutos, MinutosExpediente, execProrrAnt As Integer
                    Dim DataInicioExp, DataFimExp As String
                    Dim prorrViraDia As Boolean = False
                    ' quantMinutos is the length of a working day, for example 600 for 08:00 to
                    ' 18:00. The two values after it are minutes from the current clock time to
                    ' today's start and end, not from dataAtual.
                    quantMinutos = DateAndTime.DateDiff(DateInterval.Minute, CDate(Date.Now.ToString("dd/MM/yyyy") & " " & HInicio & ":00"), CDate(Date.Now.ToString("dd/MM/yyyy") & " " & HFim & ":00"))
                    DataInicioExp = Date.Now.ToString("dd/MM/yyyy") & " " & HInicio
                    DataFimExp = Date.Now.ToString("dd/MM/yyyy") & " " & HFim
                    MinutosExpediente = DateAndTime.DateDiff(DateInterval.Minute, Date.Now, Date.Parse(DataInicioExp))
                    execProrrAnt = DateAndTime.DateDiff(DateInterval.Minute, Date.Now, Date.Parse(DataFimExp))
                    ' Before office hours the date moves to its own start time and a full day is
                    ' available. After hours, the negative case below, it moves to the next day's
                    ' start instead.
                    If MinutosExpediente > 0 Then
                        dataAtual = CDate(dataAtual.ToString("dd/MM/yyyy") & " " & HInicio & ":00")
                        dataAtual = RetornaDataUtil(dataAtual, tpValidacaoDiaUtil, empresa, obra, TipoProror)
                        execProrrAnt = quantMinutos
                    End If
                    If execProrrAnt < 0 Then
                        dataAtual = dataAtual.AddDays(1)
                        dataAtual = CDate(dataAtual.ToString("dd/MM/yyyy") & " " & HInicio & ":00")
                        dataAtual = RetornaDataUtil(dataAtual, tpValidacaoDiaUtil, empresa, obra, TipoProror)
                        execProrrAnt = quantMinutos
                    End If

                    ' Minutes are consumed day by day. With a 600-minute day, 120 minutes left and
                    ' a period of 300, the first pass takes 120 and moves to the next day at
                    ' 08:00. The second pass adds the remaining 180, which gives 11:00.
                    While periodo <> 0
                        ' execProrrAnt is the number of minutes left in the current day until the
                        ' first day change, and after that change it is set to quantMinutos in the
                        ' full-day branch.
                        If periodo > execProrrAnt Then
                            If periodo >= quantMinutos Then
                                If prorrViraDia = False Then
                                    periodo = periodo - execProrrAnt
                                    prorrViraDia = True
                                    execProrrAnt = quantMinutos
                                Else
                                    periodo = periodo - quantMinutos
                                End If

                                dataAtual = dataAtual.AddDays(1)
                                dataAtual = CDate(dataAtual.ToString("dd/MM/yyyy") & " " & HInicio & ":00")
                                dataAtual = RetornaDataUtil(dataAtual, tpValidacaoDiaUtil, empresa, obra, TipoProror)
                            Else
                                ' prorrViraDia marks that the first partial day has been consumed.
                                ' Once it is set, a remainder shorter than a full day is added as
                                ' minutes to the current day.
                                If prorrViraDia = False Then
                                    periodo = periodo - execProrrAnt
                                    dataAtual = dataAtual.AddDays(1)
                                    dataAtual = CDate(dataAtual.ToString("dd/MM/yyyy") & " " & HInicio & ":00")
                                    dataAtual = RetornaDataUtil(dataAtual, tpValidacaoDiaUtil, empresa, obra, TipoProror)
                                    If periodo < quantMinutos Then
                                        prorrViraDia = True
                                    End If
                                Else
                                    dataAtual = dataAtual.AddMinutes(periodo)
                                    periodo = 0
                                End If
                            End If
                        Else
                            ' A period that fits in the minutes left today is added directly.
                            dataAtual = dataAtual.AddMinutes(periodo)
                            periodo = 0
                        End If
                    End While
                End If
            End If

            Return dataAtual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only records that disposal happened. The dictionaries are left as they are.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Counts how many due dates the frequency strFreq produces from the start date up to and past
    ''' the final date. A new GerTipoVencimento is used, so this call starts from empty caches.
    ''' </summary>
    Function CalculaQuantidadeDeParcelasPorTipoDeVencimento(shEmp As Short, strObra As String, dtmDataInicial As Date, dtmDataFinal As Date, strFreq As String) As Double
        Dim objModeloVenda As New GerModeloVenda
        Dim objTipoVencimento As New GerTipoVencimento
        Dim objTipoVencInfo As New TipoVencInfo
        Dim dtmDataComparacao As Date = New Date
        Dim intResultadoDiferencaDatas As Integer = 1
        Dim bteFormaCalculo As Byte
        Dim intContador As Integer = 0
        Try
            intContador = 0
            intResultadoDiferencaDatas = 1

            ' Without an obra, company holidays (bTipo 1) are used. Otherwise the sales model's
            ' holiday setting for that company and obra decides.
            If IsNothing(strObra) Then
                bteFormaCalculo = 1
                strObra = ""
            Else
                bteFormaCalculo = objModeloVenda.RetornarConfiguracaoFeriado(shEmp, strObra)
            End If

            objTipoVencInfo = objTipoVencimento.ConsultarTipoVencimentoPorChave(strFreq).GetInfoData()
            dtmDataComparacao = dtmDataInicial

            While dtmDataInicial <= dtmDataFinal
                intContador += 1
                ' Each pass advances one repeat period using the uncached overload.
                dtmDataInicial = objTipoVencimento.ProximaData(dtmDataInicial, objTipoVencInfo, False, bteFormaCalculo, shEmp, strObra)

                ' If two steps return to the starting date, the frequency is treated as producing
                ' a single due date.
                If intContador = 2 And dtmDataComparacao = dtmDataInicial Then
                    Return 1
                End If

                intResultadoDiferencaDatas = DateDiff(DateInterval.Day, dtmDataInicial, dtmDataFinal)
            End While

            ' The count is raised by one when the last computed date is still before the final
            ' date. For example, 01/01/2024 to 31/03/2024 with a one-month interval reaches 01/04
            ' on the third pass and returns 3, while a start after the end returns 1.
            Return IIf(intResultadoDiferencaDatas <= 0, intContador, intContador + 1)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function RetornarTipoValidaFeriado(CodEmpresa As Short, CodObra As String) As Byte
        Dim TblObras As New Obras
        Dim sqlCmd As New Text.StringBuilder

        Try
            sqlCmd.AppendLine("SELECT ValidaFeriado_Obr FROM Obras WITH(NOLOCK) ")
            sqlCmd.AppendLine(String.Format(" WHERE Empresa_obr = {0}", CodEmpresa))
            sqlCmd.AppendLine(String.Format("   AND Cod_obr = '{0}'", Replace(CodObra, "'", "''")))

            TblObras.loadDefaultView(sqlCmd.ToString())
            If TblObras.RowCount > 0 Then
                ' Adds one to the obra's stored setting so that it matches DataUtil's bTipo:
                ' stored 0 gives company (1) and stored 1 gives obra (2). An unknown obra gives 0,
                ' the general holidays.
                Return TblObras.GetColumn("ValidaFeriado_Obr") + 1
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds calendar weekdays first and then checks holidays once at the end with the company
    ''' filter (bTipo 1), rolling forward.
    ''' </summary>
    Function CalculaDataUtil(dataInicial As Date, intIntervalodeDias As Integer, intEmpresa As Integer, strObra As String) As Date
        Dim intIndice As Integer


        ' A weekend start uses up one day of the count, because the first pass already jumps to
        ' Tuesday.
        If (dataInicial.DayOfWeek = DayOfWeek.Saturday) Or (dataInicial.DayOfWeek = DayOfWeek.Sunday) Then
            intIntervalodeDias = intIntervalodeDias - 1
        End If


        ' Sunday jumps 2 days and Saturday 3 days, both landing on Tuesday, while every other day
        ' moves 1 day. For example, Wednesday plus 3 passes Thursday and Friday and reaches
        ' Saturday, and the check below then moves it to Monday.
        For intIndice = 1 To intIntervalodeDias
            Select Case dataInicial.DayOfWeek
                Case DayOfWeek.Sunday
                    dataInicial = dataInicial.AddDays(2)
                Case DayOfWeek.Monday
                    dataInicial = dataInicial.AddDays(1)
                Case DayOfWeek.Tuesday
                    dataInicial = dataInicial.AddDays(1)
                Case DayOfWeek.Wednesday
                    dataInicial = dataInicial.AddDays(1)
                Case DayOfWeek.Thursday
                    dataInicial = dataInicial.AddDays(1)
                Case DayOfWeek.Friday
                    dataInicial = dataInicial.AddDays(1)
                Case DayOfWeek.Saturday
                    dataInicial = dataInicial.AddDays(3)
            End Select
        Next

        If dataInicial.DayOfWeek = DayOfWeek.Saturday Then
            dataInicial = dataInicial.AddDays(2)
        ElseIf dataInicial.DayOfWeek = DayOfWeek.Sunday Then
            dataInicial = dataInicial.AddDays(1)
        End If

        ' Weekends are already avoided here, so this last step only moves the date past holidays
        ' from the company's set.
        Return RetornaDataUtil(dataInicial, 1, intEmpresa, strObra)
    End Function
End Class
