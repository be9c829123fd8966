' Works out which employee leaves cost the right to vacation, and stores, removes, checks and
' looks up leave records and their history. PerdaDireitoDeFerias splits the span from the vacation
' base date to the return date into yearly periods using RetornaAnosMesesDias. For each period it
' queries the absences and counts the days off. It returns an in-memory recordset listing the
' absences of each period where that count reaches the payroll threshold. The insert, delete and
' alter wrappers pass a leave or leave-history object to its data-access class, and
' VerificaExisteLicenca runs an overlap query against the leave tables.
#Region " Imports "

Imports System.Runtime.InteropServices
Imports System.Text

Imports System.Drawing.Imaging
Imports System.Drawing
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

#End Region

Partial Public Class GerLicFunc


    ''' <summary>
    ''' Returns a client-side recordset with one row per absence in each period whose day count
    ''' reaches DiasAfastPerdaFerias_parF; numLf, when non-zero, only lets a period through if its
    ''' highest Num_LF equals it.
    ''' </summary>
    Public Function PerdaDireitoDeFerias(ByVal intNumCapRH As Integer, ByVal dtDataVoltaLicenca As DateTime, _
                                         Optional ByVal bAlterouDataDeRetorno As Boolean = False, Optional ByVal numLf As Integer = 0) As UAUADODB.Recordset
        Try
            '---- Retorna os dias que não são computados para o lançamento dos dias de  licença ----
            'parâmetro intNumCapRH

            Dim objRst As New UAUADODB.Recordset
            Dim objRstAux As New UAUADODB.Recordset
            Dim objGerCap As New GerCapacitacao
            Dim objGerCalc As New GerCalculoFolha
            Dim objGerFerias As New GerFerias
            Dim objInfoCapacitacaoRH As New Repositorio.CapacitacaoRH
            Dim objInfoParametroFolha As New Repositorio.ParametroFolha
            Dim IntAnos As Integer = 0
            Dim intMeses As Integer = 0
            Dim intDias As Integer = 0
            Dim intNumLF41 As Integer = 0
            Dim intnumMot41 As Integer = 0
            Dim DataVoltaAnoInicialPerda As Date
            Dim Data As Date
            Dim intDiasTrabalhadosNaData As Integer = 0
            Dim blnperde As Boolean = False
            Dim dataRetorno As Date

            ' A disconnected recordset built from appended fields. It is filled with AddNew and
            ' handed to the caller, so it has no table behind it.
            Dim objRstPerda As New UAUADODB.Recordset
            objRstPerda.CursorLocation = UAUADODB.CursorLocationEnum.adUseClient
            objRstPerda.CursorType = UAUADODB.CursorTypeEnum.adOpenForwardOnly
            objRstPerda.LockType = UAUADODB.LockTypeEnum.adLockOptimistic

            With objRstPerda
                .Fields.Append("NumCapRH", UAUADODB.DataTypeEnum.adInteger)
                .Fields.Append("NumLf", UAUADODB.DataTypeEnum.adInteger)
                .Fields.Append("NumMot", UAUADODB.DataTypeEnum.adInteger)
                .Fields.Append("DataAnoAq", UAUADODB.DataTypeEnum.adDate, 9)
                .Fields.Append("DataIniPeriodo", UAUADODB.DataTypeEnum.adDate, 9)
                .Fields.Append("DataFimPeriodo", UAUADODB.DataTypeEnum.adDate, 9)
                .Open()
            End With

            objInfoParametroFolha = objGerCalc.RetornaParametroFolha

            Data = objGerCap.ConsultarCapacitacaoRHPelaChave(intNumCapRH).DataFerias_CapRh

            ' DataVoltaAnoInicialPerda becomes the DataAnoAq written to loss rows. It moves to 1
            ' January of the next year after each full period.
            DataVoltaAnoInicialPerda = AnoAquisitivoPerda(intNumCapRH, Year(Data))

            ' For example, with base 2020-03-08 and return 2022-05-20 this gives 2 years, 2 months
            ' and 12 days. The loop then runs three times: 2020-03-08 to 2021-03-07, 2021-03-08 to
            ' 2022-03-07, and a partial period from 2022-03-08 to 2022-05-20.
            Call RetornaAnosMesesDias(dtDataVoltaLicenca, Data, intAnos, intMeses, intDias)

            ' Runs intAnos + 1 times, once for each full year plus the final partial period.
            While intAnos > -1
                If intAnos > 0 Then
                    dtDataVoltaLicenca = DateAdd(DateInterval.Year, 1, Data).AddDays(-1) 'esse -1 é para voltar um dia pois o ano de ferias vai de 8/3-8/2 do propimo ano e no proximo ano seria 9/2, descontando dessa forma é possivel fazer a consulta correta
                Else
                    dtDataVoltaLicenca = DateAdd(DateInterval.Day, intDias, DateAdd(DateInterval.Month, intMeses, Data))
                End If

                objRst = RetornarAfastamentosPorPeriodoPorFuncionario(CStr(intNumCapRH), Data, dtDataVoltaLicenca, True, "", False, "").UAURecordset
                objRst.Sort = "Num_LF DESC"
                ' An empty final period ends the method early with whatever was gathered so far,
                ' which skips the closing row added after the loop. An empty full-year period just
                ' moves on.
                If objRst.EOF And intAnos = 0 Then
                    If objRstPerda.RecordCount > 0 Then
                        objRstPerda.MoveFirst()
                    End If
                    Return objRstPerda
                End If
                ' The first row under the descending sort carries the highest Num_LF, so numLf is
                ' only compared against the latest absence of the period.
                If (Not objRst.EOF) AndAlso (objRst.Fields("num_LF").Value = numLf Or numLf = 0) Then
                    objRst.Sort = "Num_LF ASC"
                    intDiasTrabalhadosNaData = RetornarDiasNaoTrabalhadosPorAfastamento_INSS(intNumCapRH, Data, dtDataVoltaLicenca, 0, "", False, False, False, True, bAlterouDataDeRetorno)
                    If intDiasTrabalhadosNaData >= objInfoParametroFolha.DiasAfastPerdaFerias_parF Then
                        blnperde = True
                        ' Each absence is copied from a clone in ascending order, so the rows come
                        ' out oldest first and objRst keeps its own position. Every row of one
                        ' period gets the same DataIniPeriodo and DataFimPeriodo.
                        objRstAux = objRst.Clone(-1)
                        objRstAux.Sort = "Num_LF ASC"
                        objRstAux.MoveFirst()
                        DataVoltaAnoInicialPerda = AnoAquisitivoPerda(objRstAux.Fields("NumCapRH_LF").Value, Year(DataVoltaAnoInicialPerda))

                        While Not objRstAux.EOF
                            objRstPerda.AddNew()
                            With objRstPerda
                                .Fields("NumCapRH").Value = objRstAux.Fields("NumCapRH_LF").Value
                                .Fields("NumLf").Value = objRstAux.Fields("Num_LF").Value
                                .Fields("NumMot").Value = objRstAux.Fields("NumMot_LF").Value
                                .Fields("DataAnoAq").Value = DataVoltaAnoInicialPerda
                                .Fields("DataIniPeriodo").Value = Data
                                .Fields("DataFimPeriodo").Value = dtDataVoltaLicenca
                            End With

                            ' Remembers the end of the last period with a loss and the last
                            ' absence copied. The closing row after the loop reuses these values.
                            dataRetorno = dtDataVoltaLicenca
                            intNumLF41 = objRstAux.Fields("Num_LF").Value
                            intnumMot41 = objRstAux.Fields("NumMot_LF").Value
                            objRstAux.MoveNext()
                        End While
                        objRstPerda.Update()
                    End If
                End If

                If intAnos > 0 Then
                    DataVoltaAnoInicialPerda = CDate(Year(DataVoltaAnoInicialPerda) + 1 & "-01-01")
                End If

                ' Data is advanced only after the period has been used, so after the loop it sits
                ' one year past the start of the last period.
                Data = DateAdd(DateInterval.Year, 1, Data)
                intAnos = intAnos - 1
            End While
            If blnperde Then
                ' Adds a closing row when the last period processed ends after the last period
                ' that caused a loss. It uses the last absence's numbers and restores the start of
                ' that final period by subtracting one year from Data.
                If dtDataVoltaLicenca > dataRetorno Then
                    objRstPerda.AddNew()
                    With objRstPerda
                        .Fields("NumCapRH").Value = intNumCapRH
                        .Fields("NumLf").Value = intNumLF41
                        .Fields("NumMot").Value = intnumMot41
                        .Fields("DataAnoAq").Value = CDate("01/01/" & Year(DataVoltaAnoInicialPerda))
                        .Fields("DataIniPeriodo").Value = DateAdd(DateInterval.Year, -1, Data)
                        .Fields("DataFimPeriodo").Value = dtDataVoltaLicenca
                    End With
                    objRstPerda.Update()
                End If

            End If
            If objRstPerda.RecordCount > 0 Then
                objRstPerda.MoveFirst()
            End If
            Return objRstPerda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits the span between the base date and the return date into whole years, leftover months
    ''' and leftover days, and returns them through the ByRef arguments.
    ''' </summary>
    Private Sub RetornaAnosMesesDias(ByVal dtDataVolta As Date, ByVal dtDataBaseFerias As Date, ByRef intAnos As Integer, ByRef intMeses As Integer, ByRef intDias As Integer)

        Try
            ' A 29 February base date is treated as 28 February, so later DateSerial calls always
            ' get a day that exists in every year.
            dtDataBaseFerias = (IIf(Format(dtDataBaseFerias, "MM/dd") = "02/29", dtDataBaseFerias.AddDays(-1), dtDataBaseFerias))

            ' Subtracting the yyyyMMdd numbers and dividing by 10000 counts full anniversaries.
            ' For example, (20220520 - 20200308) / 10000 = 2.02, which gives 2.
            intAnos = Int((CDbl(Format(dtDataVolta, "yyyyMMdd")) - CDbl(Format(dtDataBaseFerias, "yyyyMMdd"))) / 10000)

            ' Finds the last anniversary on or before the return date. Two-digit MMdd and dd
            ' strings compare in the same order as the numbers they hold.
            Dim dtDataBase As Date = DateSerial(Year(dtDataVolta) + IIf(Format(dtDataBaseFerias, "MMdd") > Format(dtDataVolta, "MMdd"), -1, 0), _
                                                Format(dtDataBaseFerias, "MM"), Format(dtDataBaseFerias, "dd"))
            intMeses = DateDiff(DateInterval.Month, dtDataBase, dtDataVolta) + IIf(Format(dtDataBaseFerias, "dd") > Format(dtDataVolta, "dd"), -1, 0)

            ' Goes back a month when the base day is later than the return day. For example, base
            ' day 31 and return 2022-05-10 gives DateSerial(2022, 4, 31), which rolls over to
            ' 2022-05-01.
            dtDataBase = DateSerial(Year(dtDataVolta), Format(dtDataVolta, "MM") + IIf(Format(dtDataBaseFerias, "dd") > Format(dtDataVolta, "dd"), -1, 0), _
                                    Format(dtDataBaseFerias, "dd"))

            ' When DateSerial rolled the day over, subtracting the resulting day-of-month lands on
            ' the last day of the intended month. For example, 2022-05-01 becomes 2022-04-30, and
            ' the day count is then 10.
            dtDataBase = (IIf(Format(dtDataBaseFerias, "dd") <> Format(dtDataBase, "dd"), dtDataBase.AddDays(-CDbl(Format(dtDataBase, "dd"))), dtDataBase))

            'ALTERADODPS FORAM ENCONTRADOS ALGUNS PROBLEMAS PARA DATAS NO ANO 1957 ONDE RETORNA 1956-12-30 AO INVES DE 1957-01-00, CASO ISSO ASSISTER VER COMP DO LANÇAMENTO DE AFASTAMENTO DE FUNCS PARA REDUZIR PERIODOS DE FERIAS
            intDias = MetodosGerais.Dbl(dtDataVolta.ToOADate) - MetodosGerais.Dbl(dtDataBase.ToOADate)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Each wrapper creates the data-access object in a Using block, so it is disposed of even when
    ''' the operation throws.
    ''' </summary>
    Private Sub InserirAfastamento(ByVal infoAfastamento As LicFuncInfo)
        Try

            Using objDal As New LicFunc()
                objDal.Insert(infoAfastamento)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub ExcluirAfastamento(ByVal infoAfastamento As LicFuncInfo)
        Try
            Using objDal As New LicFunc()
                objDal.Delete(infoAfastamento)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub InserirHistAfastamento(ByVal infoHistAfastamento As HistLicencaFuncInfo)
        Try

            Using objDal As New HistLicencaFunc()
                objDal.Insert(infoHistAfastamento)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub ExcluirHistAfastamento(ByVal infoHistAfastamento As HistLicencaFuncInfo)
        Try
            Using objDal As New HistLicencaFunc()
                objDal.Delete(infoHistAfastamento)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub AlterarAfastamento(ByVal infoAfastamento As LicFuncInfo)
        Try
            Dim objDAL As New LicFunc
            With infoAfastamento
                ' A return date that is null, or that compares equal to the midnight literal, is
                ' stored as NULL rather than as a date.
                If .IsColumnNull("DataRet_LF") OrElse .DataRet_LF = "#12:00:00 AM#" Then .SetColumnNull("DataRet_LF")
            End With

            objDAL.Alter(infoAfastamento)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Função que verifica e retorna se existe a chave primaria de LicFunc
    ''' </summary>
    ''' <returns>Retorna um objeto da classe LicFunc</returns>
    Private Function ExisteAfastamento(ByVal strNumcap As String, ByVal strNumLf As String) As LicFunc
        ' Filters on both key columns joined with AND. The loaded object comes back as it is, and
        ' the caller checks whether it holds a row.
        Try
            Dim objDal As New LicFunc
            With objDal
                .Where.NumCapRH_LF.Value = strNumcap
                .Where.Num_LF.Value = strNumLf
                .Query.Load("AND")
            End With

            Return objDal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the employee has a leave that overlaps the given dates, or one with no return
    ''' date. The inner joins only count leaves that have a reason, a linked movement and a
    ''' capacitação row.
    ''' </summary>
    Public Function VerificaExisteLicenca(ByVal NumCapRH As Integer, ByVal dtInicio As Date, ByVal dtFim As Date) As Boolean
        Try

            Dim sql As New System.Text.StringBuilder
            Dim MovFunc As New LicFunc
            With sql
                .AppendLine("    SELECT 1")
                .AppendLine("      FROM LicFunc")
                .AppendLine("INNER JOIN MotivoLic")
                .AppendLine("        ON  LicFunc.NumMot_LF = MotivoLic.NumMot_MotL")
                .AppendLine("INNER JOIN MovFuncLic")
                .AppendLine("        ON  LicFunc.NumCapRH_LF = MovFuncLic.NumCapRH_Mfl")
                .AppendLine("       AND LicFunc.NumMot_LF = MovFuncLic.NumMot_Mfl")
                .AppendLine("       AND LicFunc.Num_LF = MovFuncLic.NumLF_Mfl")
                .AppendLine("INNER JOIN MovFunc")
                .AppendLine("        ON  MovFuncLic.NumCapRH_Mfl = MovFunc.NumCapRH_MovF")
                .AppendLine("       AND MovFuncLic.NumMovF_Mfl   = MovFunc.Num_MovF")
                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH  = LicFunc.NumCapRH_LF")
                ' The parentheses make the condition (return date on or after dtInicio and start
                ' on or before dtFim) OR open-ended, always for this employee. For example, a
                ' leave from 2023-01-10 to 2023-01-20 matches a query for 2023-01-15 to
                ' 2023-02-01.
                .AppendLine(String.Format("    WHERE ((DataRet_LF >= {0}", MetodosGerais.FormatarDataBD(dtInicio, False)))
                .AppendLine(String.Format("      AND dataIni_LF   <= {0})", MetodosGerais.FormatarDataBD(dtFim, False)))
                .AppendLine("        OR DataRet_LF IS NULL)")
                ' NumCapRH is an Integer, so it goes into the SQL text as a plain number.
                .AppendLine(String.Format("      AND NumCapRH_LF = {0}", NumCapRH))

            End With

            MovFunc.loadDefaultView(sql.ToString)

            Return MovFunc.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
