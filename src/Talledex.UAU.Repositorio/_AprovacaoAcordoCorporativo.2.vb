' Validates approval-agreement info objects and moves their values between callers and the
' entity's rows. AddNew, Insert and Alter all run ValidaDados first, so a missing required field
' throws before anything is written. AddNew copies an info object into a loaded row with the same
' key, or into a new row. Delete removes a record by Num_aac and then drops any loaded copy of it.
' GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class _AprovacaoAcordoCorporativo

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter; it runs the required-field
    ''' check, and the catch rethrows the same exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo)
        Try
            ValidaDadosNotNull(objAprovacaoAcordoCorporativoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_aac As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names all of them.
    ''' Each name is followed by a comma: with both missing the list is
    ''' 'UsrAprov_aac,DataAprov_aac,'. NumAc_aac and the optional columns are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo)
        Dim strErroReturn As String = ""
        Try
            If objAprovacaoAcordoCorporativoInfo.UsrAprov_aac Is Nothing Then
                strErroReturn += "UsrAprov_aac,"
            End If

            ' A DataAprov_aac equal to the time-only midnight value parsed here counts as unset.
            If objAprovacaoAcordoCorporativoInfo.DataAprov_aac = CDate("#12:00:00 AM#") Then
                strErroReturn += "DataAprov_aac,"
            End If

            If strErroReturn <> "" Then
                Throw New ExceptionValoresInvalidos("", strErroReturn)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "AddNew: Sem EndNew"
    ''' <summary>
    ''' When rows are loaded, the info's primary key is looked up first; a match becomes the current
    ''' row and is overwritten in place. With no match, or with nothing loaded, a new row is added.
    ''' Validation throws before the lookup, so invalid input leaves the rows and cursor untouched.
    ''' </summary>
    Public Overloads Sub AddNew(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo)
        Try
            ValidaDados(objAprovacaoAcordoCorporativoInfo)
            If RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAprovacaoAcordoCorporativoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_aac is not copied. NumAc_aac, UsrAprov_aac and DataAprov_aac are written
            ' unconditionally.
            Me.NumAc_aac = objAprovacaoAcordoCorporativoInfo.NumAc_aac
            Me.UsrAprov_aac = objAprovacaoAcordoCorporativoInfo.UsrAprov_aac
            Me.DataAprov_aac = objAprovacaoAcordoCorporativoInfo.DataAprov_aac
            ' The three optional columns carry the info's null state across: a null in the info
            ' nulls the column instead of writing the info's default value.
            If objAprovacaoAcordoCorporativoInfo.IsColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().CodCargo_aac) Then
                SetColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().CodCargo_aac)
            Else
                Me.CodCargo_aac = objAprovacaoAcordoCorporativoInfo.CodCargo_aac
            End If
            If objAprovacaoAcordoCorporativoInfo.IsColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().NumJusAprov_aac) Then
                SetColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().NumJusAprov_aac)
            Else
                Me.NumJusAprov_aac = objAprovacaoAcordoCorporativoInfo.NumJusAprov_aac
            End If
            If objAprovacaoAcordoCorporativoInfo.IsColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().CodDep_aac) Then
                SetColumnNull(objAprovacaoAcordoCorporativoInfo.ColumnNames().CodDep_aac)
            Else
                Me.CodDep_aac = objAprovacaoAcordoCorporativoInfo.CodDep_aac
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' The returned key is read from the info object after MyBase.Insert runs, so callers get
    ''' whatever Num_aac that call leaves there.
    ''' </summary>
    Public Function Insert(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo) As Integer
        Try
            ValidaDados(objAprovacaoAcordoCorporativoInfo)
            MyBase.Insert(objAprovacaoAcordoCorporativoInfo)

            Return objAprovacaoAcordoCorporativoInfo.Num_aac
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub Alter(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo)
        Try
            ValidaDados(objAprovacaoAcordoCorporativoInfo)
            MyBase.Alter(objAprovacaoAcordoCorporativoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object carrying only the key and passes it to the other overload.
    ''' </summary>
    Public Sub Delete(Num_aac As Integer)
        Try
            ValidaDELETE(Num_aac)
            Dim objAprovacaoAcordoCorporativoInfo As New AprovacaoAcordoCorporativoInfo
            objAprovacaoAcordoCorporativoInfo.Num_aac = Num_aac

            Delete(objAprovacaoAcordoCorporativoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same record from the loaded rows, if any.
    ''' The current position and filter are saved, the row is found by Num_aac, deleted from the
    ''' view and accepted, and then the position and filter are restored.
    ''' </summary>
    Public Sub Delete(objAprovacaoAcordoCorporativoInfo As AprovacaoAcordoCorporativoInfo)
        Dim objAprovacaoAcordoCorporativo = New AprovacaoAcordoCorporativo()
        Try
            ValidaDELETE(objAprovacaoAcordoCorporativoInfo.Num_aac)

            MyBase.Delete(objAprovacaoAcordoCorporativoInfo)
            If (RowCount <> 0) Then
                ArmazenarPosicaoEFiltro()
                Dim objAprovacaoAcordoCorporativoInfoPK = New AprovacaoAcordoCorporativoInfo()
                objAprovacaoAcordoCorporativoInfoPK.Num_aac = objAprovacaoAcordoCorporativoInfo.Num_aac
                MyBase.FindByPrimaryKey(objAprovacaoAcordoCorporativoInfoPK)
                ' When the key isn't among the loaded rows, nothing is deleted locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restoring runs whether or not the row was found, so the caller's cursor and
                ' filter survive the search.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As AprovacaoAcordoCorporativoInfo
        Dim objInfo As New AprovacaoAcordoCorporativoInfo
        ' Only a view with no current row, at BOF or EOF, yields a blank info. Otherwise the
        ' current row is copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Num_aac = Num_aac
            objInfo.NumAc_aac = NumAc_aac
            objInfo.UsrAprov_aac = UsrAprov_aac
            objInfo.DataAprov_aac = DataAprov_aac
            ' A null optional column is skipped, leaving the info object's default for that field.
            If Not IsColumnNull(ColumnNames.CodCargo_aac) Then
                objInfo.CodCargo_aac = CodCargo_aac
            End If
            If Not IsColumnNull(ColumnNames.NumJusAprov_aac) Then
                objInfo.NumJusAprov_aac = NumJusAprov_aac
            End If
            If Not IsColumnNull(ColumnNames.CodDep_aac) Then
                objInfo.CodDep_aac = CodDep_aac
            End If

        End If

        Return objInfo
    End Function
End Class
