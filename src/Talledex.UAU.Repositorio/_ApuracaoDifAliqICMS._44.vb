' Validates an apuração info object and maps it onto the current row of the base class's
' recordset, and maps that row back into a new info object. AddNew, Insert and Alter all run
' ValidaDados first, which throws ExceptionValoresInvalidos naming every required column found
' unset. The single-key Delete builds a key-only info and hands it to the info-based Delete. That
' overload calls the base delete, then also removes the matching row from the locally loaded
' recordset while keeping the caller's cursor position and filter. GetInfoData reads the current
' row only when the cursor is on a record.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ApuracaoDifAliqICMS

    ''' <summary>
    ''' Single entry point used by AddNew, Insert and Alter. The bare Throw in each catch rethrows
    ''' the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo)
        Try
            ValidaDadosNotNull(objApuracaoDifAliqICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Has no checks, so both Delete overloads go ahead for any key value, including zero or
    ''' negative ones. Any check added here runs before the base delete.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_apd As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo)

        Dim errorMessage As String = ""

        Try
            ' The two date columns count as unset when they equal this literal. Each unset column
            ' name is appended with a trailing comma, so unset Data_apd and UsrCad_apd give both
            ' names, each followed by a comma.
            If (objApuracaoDifAliqICMSInfo.Data_apd = "#12:00:00 AM#") Then
                errorMessage += ColumnNames.Data_apd + ","
            End If
            If (objApuracaoDifAliqICMSInfo.UsrCad_apd Is Nothing) Then
                errorMessage += ColumnNames.UsrCad_apd + ","
            End If
            If (objApuracaoDifAliqICMSInfo.DataCad_apd = "#12:00:00 AM#") Then
                errorMessage += ColumnNames.DataCad_apd + ","
            End If

            ' The throw comes only after all three checks, so a single call reports every missing
            ' column at once rather than just the first.
            If (errorMessage <> "") Then
                Throw New ExceptionValoresInvalidos("", errorMessage)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo)

        Try
            ValidaDados(objApuracaoDifAliqICMSInfo)

            ' When the recordset is empty, a new row is always added. Otherwise the row with the
            ' same key is looked up and a new row is added only if none is found, so an existing
            ' row is overwritten in place rather than duplicated.
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objApuracaoDifAliqICMSInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If
            ' Num_apd is not assigned here, so the key of a found or newly added row is not set
            ' from the info.
            Me.Empresa_apd = objApuracaoDifAliqICMSInfo.Empresa_apd
            Me.Data_apd = objApuracaoDifAliqICMSInfo.Data_apd
            Me.Tipo_apd = objApuracaoDifAliqICMSInfo.Tipo_apd
            Me.ValContabil_apd = objApuracaoDifAliqICMSInfo.ValContabil_apd
            Me.ValDiferenca_apd = objApuracaoDifAliqICMSInfo.ValDiferenca_apd
            Me.UsrCad_apd = objApuracaoDifAliqICMSInfo.UsrCad_apd
            Me.DataCad_apd = objApuracaoDifAliqICMSInfo.DataCad_apd
            ' For each nullable column, a null in the info sets the row column to null instead of
            ' copying whatever default the info property holds.
            If (objApuracaoDifAliqICMSInfo.IsColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().NumCimp_apd)) Then
                MyBase.SetColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().NumCimp_apd)
            Else
                Me.NumCimp_apd = objApuracaoDifAliqICMSInfo.NumCimp_apd
            End If
            If (objApuracaoDifAliqICMSInfo.IsColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().EmpresaProc_apd)) Then
                MyBase.SetColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().EmpresaProc_apd)
            Else
                Me.EmpresaProc_apd = objApuracaoDifAliqICMSInfo.EmpresaProc_apd
            End If
            If (objApuracaoDifAliqICMSInfo.IsColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().ObraProc_apd)) Then
                MyBase.SetColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().ObraProc_apd)
            Else
                Me.ObraProc_apd = objApuracaoDifAliqICMSInfo.ObraProc_apd
            End If
            If (objApuracaoDifAliqICMSInfo.IsColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().NumProc_apd)) Then
                MyBase.SetColumnNull(objApuracaoDifAliqICMSInfo.ColumnNames().NumProc_apd)
            Else
                Me.NumProc_apd = objApuracaoDifAliqICMSInfo.NumProc_apd
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function Insert(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo) As Integer
        Try
            ValidaDados(objApuracaoDifAliqICMSInfo)

            MyBase.Insert(objApuracaoDifAliqICMSInfo)

            ' Returns Num_apd as the info object holds it after the base Insert returns.
            Return objApuracaoDifAliqICMSInfo.Num_apd

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub Alter(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo)
        Try
            ValidaDados(objApuracaoDifAliqICMSInfo)

            MyBase.Alter(objApuracaoDifAliqICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_apd As Integer)
        Try
            ValidaDELETE(Num_apd)

            Dim objApuracaoDifAliqICMSInfo As New ApuracaoDifAliqICMSInfo
            ' Only the key is set, which is all the other overload reads to locate the row.
            objApuracaoDifAliqICMSInfo.Num_apd = Num_apd
            Delete(objApuracaoDifAliqICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objApuracaoDifAliqICMSInfo As ApuracaoDifAliqICMSInfo)
        Dim objApuracaoDifAliqICMSInfoFilter As New ApuracaoDifAliqICMS
        Try

            ValidaDELETE(objApuracaoDifAliqICMSInfo.Num_apd)

            MyBase.Delete(objApuracaoDifAliqICMSInfo)

            ' The row with the deleted key is also removed from the local recordset. Position and
            ' filter are saved before FindByPrimaryKey moves the cursor and restored afterwards,
            ' so a caller looping over the rows keeps its place.
            If (MyBase.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objApuracaoDifAliqICMSInfoKEY As New ApuracaoDifAliqICMSInfo
                objApuracaoDifAliqICMSInfoKEY.Num_apd = objApuracaoDifAliqICMSInfo.Num_apd

                MyBase.FindByPrimaryKey(objApuracaoDifAliqICMSInfoKEY)

                If (Me.DefaultView.EOF = False) Then
                    ' Both calls affect only the current record. AcceptChanges commits the local
                    ' removal so it is not left pending.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With no current row, where EOF or BOF is true, a new info with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoDifAliqICMSInfo
        Dim objApuracaoDifAliqICMSInfo As New ApuracaoDifAliqICMSInfo

        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            objApuracaoDifAliqICMSInfo.Num_apd = Me.Num_apd
            objApuracaoDifAliqICMSInfo.Empresa_apd = Me.Empresa_apd
            objApuracaoDifAliqICMSInfo.Data_apd = Me.Data_apd
            objApuracaoDifAliqICMSInfo.Tipo_apd = Me.Tipo_apd
            objApuracaoDifAliqICMSInfo.ValContabil_apd = Me.ValContabil_apd
            objApuracaoDifAliqICMSInfo.ValDiferenca_apd = Me.ValDiferenca_apd
            objApuracaoDifAliqICMSInfo.UsrCad_apd = Me.UsrCad_apd
            objApuracaoDifAliqICMSInfo.DataCad_apd = Me.DataCad_apd
            ' Null columns are skipped, so those properties keep whatever value a freshly created
            ' info holds.
            If Not MyBase.IsColumnNull(ColumnNames.NumCimp_apd) Then
                objApuracaoDifAliqICMSInfo.NumCimp_apd = Me.NumCimp_apd
            End If
            If Not MyBase.IsColumnNull(ColumnNames.EmpresaProc_apd) Then
                objApuracaoDifAliqICMSInfo.EmpresaProc_apd = Me.EmpresaProc_apd
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ObraProc_apd) Then
                objApuracaoDifAliqICMSInfo.ObraProc_apd = Me.ObraProc_apd
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumProc_apd) Then
                objApuracaoDifAliqICMSInfo.NumProc_apd = Me.NumProc_apd
            End If

        End If

        Return objApuracaoDifAliqICMSInfo
    End Function

End Class
