' Updates a single LicFunc row, keyed by NumCapRH_LF and Num_LF, in one of two ways, and totals
' company-paid days along a chain of linked LicFunc records. AlteracaoManualDeAfastamento sends a
' parameterized UPDATE. Its SET clause and its parameter list are built in two passes from the
' same null checks on the LicFuncInfo, so the two passes must change together.
' AlteracaoManualSemParamentroDeAfastamento writes the values straight into the SQL text and
' passes no parameters. RetornaDiasAfasAnterioresPagoEmpresa reads a record through
' ConsultarLicFuncPorChave and recurses through each record's
' NumCapRhAnt_LF/NumAnt_LF/NumMotAnt_LF link.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerLicFunc

#Region " Métodos "

    ''' <summary>
    ''' Columns that are null on the info object are left untouched in the row, except CRM_LF and
    ''' UFCRM_LF, which are set to Null when null or empty. A column is written in the SET clause
    ''' only under the same condition that added its parameter, so editing one pass needs the
    ''' matching edit in the other.
    ''' </summary>
    Private Function AlteracaoManualDeAfastamento(ByVal infoAfastamento As LicFuncInfo) As ResultadoExecucao

        Try

            Dim oResultadoExecucao As New ResultadoExecucao
            Dim strSql As New StringBuilder
            Dim ocolParameters As New ListDictionary

            ' Sucesso is set False and not changed afterward, so the returned object reads False
            ' even when the UPDATE runs; errors reach the caller as exceptions.
            oResultadoExecucao.Sucesso = False

            With ocolParameters

                ' The strings passed to IsColumnNull must match the info object's column names
                ' exactly, or the check tests a different column.
                If Not infoAfastamento.IsColumnNull("CnpjCesSind_LF") Then
                    .Add(_LicFunc.Parameters.CnpjCesSind_LF, infoAfastamento.CnpjCesSind_LF)
                End If

                If Not infoAfastamento.IsColumnNull("CodCID_LF") Then
                    .Add(_LicFunc.Parameters.CodCID_LF, infoAfastamento.CodCID_LF)
                End If

                If Not infoAfastamento.IsColumnNull("CRM_LF") Then
                    .Add(_LicFunc.Parameters.CRM_LF, infoAfastamento.CRM_LF)
                End If

                ' Dates equal to the converted literal are treated as unset and, like null
                ' columns, get no parameter.
                If Not infoAfastamento.IsColumnNull("DataAltMot_LF") AndAlso infoAfastamento.DataAltMot_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.DataAltMot_LF, infoAfastamento.DataAltMot_LF)
                End If

                If Not infoAfastamento.IsColumnNull("DataAlt_LF") AndAlso infoAfastamento.DataAlt_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.DataAlt_LF, infoAfastamento.DataAlt_LF)
                End If

                If Not infoAfastamento.IsColumnNull("DataIni_LF") AndAlso infoAfastamento.DataIni_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.DataIni_LF, infoAfastamento.DataIni_LF)
                End If

                ' DataRet_LF always gets a parameter, holding Nothing when the date is null or
                ' equal to the literal; the SET clause further down names it only when a date is
                ' present.
                If Not infoAfastamento.IsColumnNull("DataRet_LF") AndAlso infoAfastamento.DataRet_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.DataRet_LF, infoAfastamento.DataRet_LF)
                Else
                    .Add(_LicFunc.Parameters.DataRet_LF, Nothing)
                End If
                ' IndEfRetroativo_LF, UsrAlt_LF and the two key columns are added unconditionally
                ' because the statement always references them.
                .Add(_LicFunc.Parameters.IndEfRetroativo_LF, infoAfastamento.IndEfRetroativo_LF)

                If Not infoAfastamento.IsColumnNull("InfOnusRemun_LF") Then
                    .Add(_LicFunc.Parameters.InfOnusRemun_LF, infoAfastamento.InfOnusRemun_LF)
                End If

                If Not infoAfastamento.IsColumnNull("InicioEstab_LF") AndAlso infoAfastamento.InicioEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.InicioEstab_LF, infoAfastamento.InicioEstab_LF)
                End If

                If Not infoAfastamento.IsColumnNull("NumCat_LF") Then
                    .Add(_LicFunc.Parameters.NumCat_LF, infoAfastamento.NumCat_LF)
                End If

                If Not infoAfastamento.IsColumnNull("NumMot_LF") Then
                    .Add(_LicFunc.Parameters.NumMot_LF, infoAfastamento.NumMot_LF)
                End If

                If Not infoAfastamento.IsColumnNull("Observacao_LF") Then
                    .Add(_LicFunc.Parameters.Observacao_LF, infoAfastamento.Observacao_LF)
                End If

                If Not infoAfastamento.IsColumnNull("QtdeDiasAfast_LF") Then
                    .Add(_LicFunc.Parameters.QtdeDiasAfast_LF, infoAfastamento.QtdeDiasAfast_LF)
                End If

                If Not infoAfastamento.IsColumnNull("TerminoEstab_LF") AndAlso infoAfastamento.TerminoEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    .Add(_LicFunc.Parameters.TerminoEstab_LF, infoAfastamento.TerminoEstab_LF)
                End If

                If Not infoAfastamento.IsColumnNull("TipoAcidente_LF") Then
                    .Add(_LicFunc.Parameters.TipoAcidente_LF, infoAfastamento.TipoAcidente_LF)
                End If

                If Not infoAfastamento.IsColumnNull("TipoCesSind_LF") Then
                    .Add(_LicFunc.Parameters.TipoCesSind_LF, infoAfastamento.TipoCesSind_LF)
                End If

                If Not infoAfastamento.IsColumnNull("UFCRM_LF") Then
                    .Add(_LicFunc.Parameters.UFCRM_LF, infoAfastamento.UFCRM_LF)
                End If

                If Not infoAfastamento.IsColumnNull("QtdeDiasEmpresa_LF") Then
                    .Add(_LicFunc.Parameters.QtdeDiasEmpresa_LF, infoAfastamento.QtdeDiasEmpresa_LF)
                End If

                .Add(_LicFunc.Parameters.UsrAlt_LF, infoAfastamento.UsrAlt_LF)

                ' NumCapRH_LF and Num_LF feed both the first SET assignment and the WHERE clause.
                .Add(_LicFunc.Parameters.NumCapRH_LF, infoAfastamento.NumCapRH_LF)
                .Add(_LicFunc.Parameters.Num_LF, infoAfastamento.Num_LF)

            End With

            With strSql

                .Append("UPDATE LicFunc SET ")

                ' NumCapRH_LF is assigned its own key value first, so the SET list is never empty
                ' and every later assignment can begin with a comma.
                .AppendFormat("{0} = {1} ", "NumCapRH_LF", _LicFunc.Parameters.NumCapRH_LF.Name)

                ' Unlike the other columns, this one also requires a non-empty parameter name
                ' before it is written.
                If Not infoAfastamento.IsColumnNull("CnpjCesSind_LF") AndAlso _LicFunc.Parameters.CnpjCesSind_LF.Name <> "" Then
                    .AppendFormat(", {0} = {1} ", "CnpjCesSind_LF", _LicFunc.Parameters.CnpjCesSind_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("CodCID_LF") Then
                    .AppendFormat(", {0} = {1} ", "CodCID_LF", _LicFunc.Parameters.CodCID_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("DataAltMot_LF") AndAlso infoAfastamento.DataAltMot_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "DataAltMot_LF", _LicFunc.Parameters.DataAltMot_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("DataAlt_LF") AndAlso infoAfastamento.DataAlt_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "DataAlt_LF", _LicFunc.Parameters.DataAlt_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("DataIni_LF") AndAlso infoAfastamento.DataIni_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "DataIni_LF", _LicFunc.Parameters.DataIni_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("DataRet_LF") AndAlso infoAfastamento.DataRet_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "DataRet_LF", _LicFunc.Parameters.DataRet_LF.Name)
                End If

                .AppendFormat(", {0} = {1} ", "IndEfRetroativo_LF", _LicFunc.Parameters.IndEfRetroativo_LF.Name)

                If Not infoAfastamento.IsColumnNull("InfOnusRemun_LF") Then
                    .AppendFormat(", {0} = {1} ", "InfOnusRemun_LF", _LicFunc.Parameters.InfOnusRemun_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("InicioEstab_LF") AndAlso infoAfastamento.InicioEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "InicioEstab_LF", _LicFunc.Parameters.InicioEstab_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("NumCat_LF") Then
                    .AppendFormat(", {0} = {1} ", "NumCat_LF", _LicFunc.Parameters.NumCat_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("NumMot_LF") Then
                    .AppendFormat(", {0} = {1} ", "NumMot_LF", _LicFunc.Parameters.NumMot_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("Observacao_LF") Then
                    .AppendFormat(", {0} = {1} ", "Observacao_LF", _LicFunc.Parameters.Observacao_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("QtdeDiasAfast_LF") Then
                    .AppendFormat(", {0} = {1} ", "QtdeDiasAfast_LF", _LicFunc.Parameters.QtdeDiasAfast_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("TerminoEstab_LF") AndAlso infoAfastamento.TerminoEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    .AppendFormat(", {0} = {1} ", "TerminoEstab_LF", _LicFunc.Parameters.TerminoEstab_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("TipoAcidente_LF") Then
                    .AppendFormat(", {0} = {1} ", "TipoAcidente_LF", _LicFunc.Parameters.TipoAcidente_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("TipoCesSind_LF") Then
                    .AppendFormat(", {0} = {1} ", "TipoCesSind_LF", _LicFunc.Parameters.TipoCesSind_LF.Name)
                End If

                ' VariantType.Null formats as the text Null, so an absent or empty CRM_LF writes
                ' SQL NULL instead of referencing a parameter; UFCRM_LF below follows the same
                ' rule.
                If infoAfastamento.IsColumnNull("CRM_LF") OrElse infoAfastamento.CRM_LF = "" Then
                    .AppendFormat(", {0} = {1} ", "CRM_LF", VariantType.Null)
                Else
                    .AppendFormat(", {0} = {1} ", "CRM_LF", _LicFunc.Parameters.CRM_LF.Name)
                End If

                If infoAfastamento.IsColumnNull("UFCRM_LF") OrElse infoAfastamento.UFCRM_LF = "" Then
                    .AppendFormat(", {0} = {1} ", "UFCRM_LF", VariantType.Null)
                Else
                    .AppendFormat(", {0} = {1} ", "UFCRM_LF", _LicFunc.Parameters.UFCRM_LF.Name)
                End If

                If Not infoAfastamento.IsColumnNull("QtdeDiasEmpresa_LF") Then
                    .AppendFormat(", {0} = {1} ", "QtdeDiasEmpresa_LF", _LicFunc.Parameters.QtdeDiasEmpresa_LF.Name)
                End If

                .AppendFormat(", {0} = {1} ", "UsrAlt_LF", _LicFunc.Parameters.UsrAlt_LF.Name)

                ' The row is identified by the pair NumCapRH_LF and Num_LF, whose parameters are
                ' the last two added to the list above.
                .Append("WHERE ")
                .AppendFormat("{0} = {1} ", "NumCapRH_LF", _LicFunc.Parameters.NumCapRH_LF.Name)
                .AppendFormat(" And {0} = {1} ", "Num_LF", _LicFunc.Parameters.Num_LF.Name)

            End With

            ' The LicFunc instance only runs the statement and is disposed when the Using block
            ' ends.
            Using oLicFunc As New LicFunc

                oLicFunc.ExecuteSql(strSql.ToString(), ocolParameters, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End Using

            Return oResultadoExecucao

        Catch ex As Exception

            ' Throw without an argument rethrows with the original stack trace; the Try adds no
            ' handling of its own.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Performs the same update as AlteracaoManualDeAfastamento, but concatenates every value into
    ''' the SQL text. Text values are quoted with embedded single quotes doubled, numbers are
    ''' appended as strings, and dates are formatted month first. Unlike the parameterized version,
    ''' it leaves CRM_LF and UFCRM_LF alone when null. It also writes the NumAnt_LF, NumCapRhAnt_LF,
    ''' NumMotAnt_LF, OrigemAlteracao_LF and NumProcesso_LF links on every call, as NULL when
    ''' absent.
    ''' </summary>
    Private Function AlteracaoManualSemParamentroDeAfastamento(ByVal infoAfastamento As LicFuncInfo) As ResultadoExecucao

        Try


            Dim oResultadoExecucao As New ResultadoExecucao
            Dim strSql As New StringBuilder
            oResultadoExecucao.Sucesso = False

            Using oLicFunc As New LicFunc

                strSql.AppendLine("UPDATE LicFunc")
                strSql.AppendLine(" Set  ")
                ' As in the parameterized version, the key column is assigned first so that every
                ' following line can start with a comma.
                strSql.AppendLine(" NumCapRH_LF =  " & infoAfastamento.NumCapRH_LF)

                If Not infoAfastamento.IsColumnNull("CnpjCesSind_LF") Then
                    ' Doubling each single quote keeps a value such as O'Neil inside the literal
                    ' as 'O''Neil'.
                    strSql.AppendLine(" , CnpjCesSind_LF = '" & Replace(infoAfastamento.CnpjCesSind_LF, "'", "''") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("CodCID_LF") Then
                    strSql.AppendLine(" ,CodCID_LF = '" & Replace(infoAfastamento.CodCID_LF, "'", "''") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("CRM_LF") Then
                    strSql.AppendLine(" ,CRM_LF =  '" & Replace(infoAfastamento.CRM_LF, "'", "''") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("DataAltMot_LF") AndAlso infoAfastamento.DataAltMot_LF <> CType("#12:00:00 AM#", Date) Then
                    ' Change timestamps keep the time part, while the start, return and stability
                    ' dates below keep only the date. In .NET custom formats the slash becomes the
                    ' current culture's date separator.
                    strSql.AppendLine(" ,DataAltMot_LF = '" & Format(infoAfastamento.DataAltMot_LF, "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("DataAlt_LF") AndAlso infoAfastamento.DataAlt_LF <> CType("#12:00:00 AM#", Date) Then
                    strSql.AppendLine(" ,DataAlt_LF =  '" & Format(infoAfastamento.DataAlt_LF, "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("DataIni_LF") AndAlso infoAfastamento.DataIni_LF <> CType("#12:00:00 AM#", Date) Then
                    strSql.AppendLine(" ,DataIni_LF =  '" & Format(infoAfastamento.DataIni_LF, "MM/dd/yyyy") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("DataRet_LF") AndAlso infoAfastamento.DataRet_LF <> CType("#12:00:00 AM#", Date) Then
                    strSql.AppendLine(" ,DataRet_LF =  '" & Format(infoAfastamento.DataRet_LF, "MM/dd/yyyy") & "'")
                End If

                ' The Boolean is written as 1 or 0; for example, True gives IndEfRetroativo_LF =
                ' 1.
                strSql.AppendLine(" ,IndEfRetroativo_LF =  " & IIf(infoAfastamento.IndEfRetroativo_LF = True, 1, 0))


                If Not infoAfastamento.IsColumnNull("InfOnusRemun_LF") Then
                    strSql.AppendLine(" ,InfOnusRemun_LF =  " & infoAfastamento.InfOnusRemun_LF)
                End If

                If Not infoAfastamento.IsColumnNull("InicioEstab_LF") AndAlso infoAfastamento.InicioEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    strSql.AppendLine(" ,InicioEstab_LF =  '" & Format(infoAfastamento.InicioEstab_LF, "MM/dd/yyyy") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("NumCat_LF") Then
                    strSql.AppendLine(" ,NumCat_LF =  " & infoAfastamento.NumCat_LF)
                End If

                If Not infoAfastamento.IsColumnNull("NumMot_LF") Then
                    strSql.AppendLine(" ,NumMot_LF =  " & infoAfastamento.NumMot_LF)
                End If

                If Not infoAfastamento.IsColumnNull("Observacao_LF") Then
                    strSql.AppendLine(" ,Observacao_LF =  '" & Replace(infoAfastamento.Observacao_LF, "'", "''") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("QtdeDiasAfast_LF") Then
                    strSql.AppendLine(" ,QtdeDiasAfast_LF =  " & infoAfastamento.QtdeDiasAfast_LF)
                End If

                If Not infoAfastamento.IsColumnNull("TerminoEstab_LF") AndAlso infoAfastamento.TerminoEstab_LF <> CType("#12:00:00 AM#", Date) Then
                    strSql.AppendLine(" ,TerminoEstab_LF =  '" & Format(infoAfastamento.TerminoEstab_LF, "MM/dd/yyyy") & "'")
                End If

                If Not infoAfastamento.IsColumnNull("TipoAcidente_LF") Then
                    strSql.AppendLine(" ,TipoAcidente_LF =  " & infoAfastamento.TipoAcidente_LF)
                End If

                If Not infoAfastamento.IsColumnNull("TipoCesSind_LF") Then
                    strSql.AppendLine(" ,TipoCesSind_LF =  " & infoAfastamento.TipoCesSind_LF)
                End If

                If Not infoAfastamento.IsColumnNull("UFCRM_LF") Then
                    strSql.AppendLine(" ,UFCRM_LF =  '" & Replace(infoAfastamento.UFCRM_LF, "'", "''") & "'")
                End If


                ' The second operand compares a Boolean with 0. True converts to -1 and False to
                ' 0, and neither is greater than 0, so the whole condition reduces to NumAnt_LF
                ' not being null.
                If Not infoAfastamento.IsColumnNull("NumAnt_LF") Or (infoAfastamento.IsColumnNull("NumAnt_LF") = True) > 0 Then
                    strSql.AppendLine(" ,NumAnt_LF = " & CType(infoAfastamento.NumAnt_LF, String))
                Else
                    strSql.AppendLine(" ,NumAnt_LF = NULL")
                End If

                If Not infoAfastamento.IsColumnNull("NumCapRhAnt_LF") Then
                    strSql.AppendLine(" ,NumCapRhAnt_LF = " & infoAfastamento.NumCapRhAnt_LF)
                Else
                    strSql.AppendLine(" ,NumCapRhAnt_LF = NULL")
                End If

                If Not infoAfastamento.IsColumnNull("NumMotAnt_LF") Then
                    strSql.AppendLine(" ,NumMotAnt_LF = " & infoAfastamento.NumMotAnt_LF)
                Else
                    strSql.AppendLine(" ,NumMotAnt_LF = NULL")
                End If

                If Not infoAfastamento.IsColumnNull("OrigemAlteracao_LF") Then
                    strSql.AppendLine(" ,OrigemAlteracao_LF = " & infoAfastamento.OrigemAlteracao_LF)
                Else
                    strSql.AppendLine(" ,OrigemAlteracao_LF = NULL")
                End If

                If Not infoAfastamento.IsColumnNull("NumProcesso_LF") Then
                    strSql.AppendLine(" ,NumProcesso_LF = " & infoAfastamento.NumProcesso_LF)
                Else
                    strSql.AppendLine(" ,NumProcesso_LF = NULL")
                End If

                ' QtdeDiasEmpresa_LF and UsrAlt_LF are written without a null check, unlike the
                ' optional columns above.
                strSql.AppendLine(" ,QtdeDiasEmpresa_LF = " & infoAfastamento.QtdeDiasEmpresa_LF)
                strSql.AppendLine(" ,UsrAlt_LF =  '" & Replace(infoAfastamento.UsrAlt_LF, "'", "''") & "'")

                strSql.AppendLine(" WHERE ")
                strSql.AppendLine(" NumCapRH_LF =  " & infoAfastamento.NumCapRH_LF)
                strSql.AppendLine(" AND Num_LF =  " & infoAfastamento.Num_LF)


                ' Nothing is passed for the parameters because every value is already in the text.
                oLicFunc.ExecuteSql(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End Using

            Return oResultadoExecucao

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Pelo número do capitho/ número afastamento retorna a quantidade de dias
    ''' remunerados por ónus da empresa, somando todos os afastamentos anteriores em cadeia
    ''' </summary>
    Public Function RetornaDiasAfasAnterioresPagoEmpresa(ByVal intNumCapRh As Integer, ByVal intNumLF As Integer, ByVal intNumMotLf As Integer) As Integer
        Try
            ' The total accumulates in a Double and is converted to the Integer return type on the
            ' way out.
            Dim dblDiasAfasAnteriores As Double
            Dim oLicFuncInfo As LicFuncInfo
            Dim oLicFunc As LicFunc

            oLicFuncInfo = New LicFuncInfo
            oLicFunc = New LicFunc

            oLicFuncInfo.NumCapRH_LF = intNumCapRh
            oLicFuncInfo.Num_LF = intNumLF
            oLicFuncInfo.NumMot_LF = intNumMotLf
            ' The LicFunc created above is replaced by the lookup result, which is matched on the
            ' three key fields just set.
            oLicFunc = ConsultarLicFuncPorChave(oLicFuncInfo)

            If oLicFunc.RowCount > 0 Then
                ' A record whose DataRet_LF is Date.MinValue counts as 16 days; otherwise its own
                ' QtdeDiasEmpresa_LF is used. IIf evaluates both branches, so QtdeDiasEmpresa_LF
                ' is read in either case.
                dblDiasAfasAnteriores = IIf(oLicFunc.DataRet_LF = Date.MinValue, 16, oLicFunc.QtdeDiasEmpresa_LF)

                ' A null or zero NumAnt_LF ends the chain and returns this record's days alone.
                If oLicFunc.IsColumnNull("NumAnt_LF") Or oLicFunc.NumAnt_LF = 0 Then
                    Return dblDiasAfasAnteriores
                Else
                    ' Adds the days of the linked earlier record, found by its own three-part key,
                    ' and that call in turn adds its predecessor's days. Example: a record with a
                    ' return date and 10 company days links to one with DataRet_LF at
                    ' Date.MinValue and NumAnt_LF 0; the inner call returns 16 and this call
                    ' returns 26.
                    dblDiasAfasAnteriores = dblDiasAfasAnteriores + RetornaDiasAfasAnterioresPagoEmpresa(oLicFunc.NumCapRhAnt_LF, oLicFunc.NumAnt_LF, oLicFunc.NumMotAnt_LF)
                    oLicFunc.MoveNext()
                End If
            End If

            ' Reached after the recursive branch, or with 0 when the lookup found no row.
            Return dblDiasAfasAnteriores

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
