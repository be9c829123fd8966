' Writes and clears accounting processing log rows in LogProcessamentoContabil, and checks whether
' a chart-of-accounts mask and year has account summaries. SQL is built by concatenation. Text
' values have single quotes doubled, dates go through FormatarDataBD, and code lists go through
' ListaNumerica, which rebuilds each item from its parsed integer before it reaches an IN clause
' or a value list. Writes run through FEstoque.ExecuteSql and the read runs through
' PlanoContas.LoadSqlRecordset. Every member is Private Shared, so only code inside this class can
' call them.
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

Public Class UAUContabil

    ''' <summary>
    ''' dtmProcessamento is stored through FormatarDataBD as the processed date, while strDtIni and
    ''' strDtFim are stored as quoted text exactly as given. DataCad_lpc always receives the current
    ''' Now.
    ''' </summary>
    Private Shared Sub GravarLogProcessamentoContabil(ByVal lngEmpresa As Long, _
                                            ByVal strUsrLogin As String, _
                                            ByVal dtmProcessamento As Date, _
                                            ByVal strDtIni As String, _
                                            ByVal strDtFim As String, _
                                            ByVal strVizualizacao As String, _
                                            ByVal bytTipoProcessamento As Byte, _
                                            ByVal bytProcTempoReal As Byte, _
                                            Optional ByVal strTipoProcAux As String = "", _
                                            Optional blnValidaErros As Boolean = True)

        ' IIf evaluates both of its arguments, so the inner If operator, which short-circuits,
        ' keeps ListaNumerica from running on an empty strTipoProcAux, where it would throw. Empty
        ' gives Null, and "7" gives 7.
        Dim strLogProcessamentoContabil As String
        Dim objEstoque As New FEstoque

        ' Column order has to match the VALUES list. The text in strVizualizacao goes to
        ' LogProcessamento_lpc, and bytProcTempoReal goes to TipoLog_lpc.
        strLogProcessamentoContabil = "INSERT INTO LogProcessamentoContabil (TipoProcessamento_lpc, LogProcessamento_lpc, DataProcessada_lpc, DataIniProc_lpc, DataFimProc_lpc, TipoLog_lpc, Empresa_lpc, UsrCad_lpc, DataCad_lpc, TipoProcessamentoAux_lpc) " & vbNewLine & _
                                      "VALUES(" & bytTipoProcessamento & ", " & vbNewLine & _
                                      "'" & Replace(strVizualizacao, "'", "''") & "', " & vbNewLine & _
                                      "" & FormatarDataBD(dtmProcessamento, False) & ", " & vbNewLine & _
                                      "'" & Replace(strDtIni, "'", "''") & "'," & vbNewLine & _
                                      "'" & Replace(strDtFim, "'", "''") & "'," & vbNewLine & _
                                      "" & bytProcTempoReal & ", " & vbNewLine & _
                                      "" & lngEmpresa & ", " & vbNewLine & _
                                      "'" & Replace(strUsrLogin, "'", "''") & "', " & vbNewLine & _
                                      "" & FormatarDataBD(Now, True) & "," & vbNewLine & _
                                      "" & IIf(strTipoProcAux = "", "Null", If(strTipoProcAux = "", "", ListaNumerica(strTipoProcAux))) & ")" & vbNewLine

        ' Any exception from ListaNumerica is raised while the string is built, before this call,
        ' so nothing is inserted in that case.
        objEstoque.ExecuteSql(strLogProcessamentoContabil, Nothing, CommandTypeEnum.adCmdText, 0)
    End Sub

    
    ''' <summary>
    ''' Returns True when at least one account of this mask and year has a summary that is neither
    ''' empty nor '-1'.
    ''' </summary>
    Private Shared Function GerouDadosVet(ByRef vetContares As Object, _
                                  ByRef vetConta As Object, _
                                  ByRef vetPCap As Object, _
                                  ByRef strDadosTipoMov As String, _
                                  ByRef vetDesvObra As Object, _
                                  ByVal intAno As Integer, _
                                  ByVal intNumMascara As Integer, _
                                  ByVal intEmpresa As Integer, _
                                  Optional ByRef strVizualizacao As String = "") As Boolean

        Dim strSql As String
        Dim rstAux As UAUADODB.Recordset
        Dim objPlanoContas As New PlanoContas

        strSql = "SELECT ResCnt_plc, Conta_plc FROM PlanoContas WHERE NumMsc_plc = " & intNumMascara & " AND Ano_plc = " & intAno & " AND ResCnt_plc <> '-1' AND LEN(ResCnt_plc) > 0 ORDER BY ResCnt_plc"
        rstAux = objPlanoContas.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

        ' EOF on the freshly loaded recordset means no account passed the filter. Because
        ' strVizualizacao is ByRef, the caller sees the appended message.
        If rstAux.EOF Then
            ' The message is appended to the existing text with no separator.
            strVizualizacao = strVizualizacao & "Para executar os cálculos é necessário colocar os resumos das contas"
            GerouDadosVet = False
        Else
            GerouDadosVet = True
        End If

    End Function

    ''' <summary>
    ''' strTipoProcessamento is a comma-separated list of codes. Empty or non-numeric items throw
    ''' before the delete runs.
    ''' </summary>
    Private Shared Sub DeletaLogContabil(intEmpresa As Integer, strDtIni As String, strDtFim As String, strTipoProcessamento As String)
        Dim strSql As String
        Dim objEstoque As New FEstoque

        ' BETWEEN includes both ends, so rows dated exactly on strDtIni or strDtFim are deleted
        ' too. CDate parses the text with the current culture and throws on text that isn't a
        ' date. A list of "1,3" becomes IN (1,3).
        strSql = "DELETE FROM LogProcessamentoContabil WHERE " & vbNewLine & _
        " Empresa_lpc = " & intEmpresa & vbNewLine & _
        " AND TipoProcessamento_lpc IN (" & ListaNumerica(strTipoProcessamento) & ")" & vbNewLine & _
        " AND DataProcessada_lpc BETWEEN " & FormatarDataBD(CDate(strDtIni), False) & " AND " & FormatarDataBD(CDate(strDtFim), False)

        objEstoque.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

    End Sub

    ''' <summary>
    ''' Follows the same rule as the copy in UAUFiscal. Each item is trimmed and parsed as a whole
    ''' number, and any item that fails to parse throws ArgumentException.
    ''' </summary>
    Private Shared Function ListaNumerica(ByVal strLista As String) As String
        Dim partes As New System.Collections.Generic.List(Of String)
        For Each strItem As String In strLista.Split(","c)
            Dim lngValor As Long
            ' NumberStyles.Integer accepts surrounding spaces and a leading sign, so " +5" parses
            ' as 5. An empty strLista splits into one empty item, so it throws.
            If Not Long.TryParse(Trim(strItem), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lngValor) Then
                Throw New ArgumentException("Lista de códigos inválida: " & strLista, "strLista")
            End If
            ' Writing the parsed value back normalizes the text, so "007" becomes "7" and no
            ' original characters reach the SQL.
            partes.Add(lngValor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        ' For example, "1, 2 ,3" returns "1,2,3".
        Return String.Join(",", partes)
    End Function

End Class

End Namespace
