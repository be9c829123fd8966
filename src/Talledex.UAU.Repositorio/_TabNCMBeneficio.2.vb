' Validates TabNCMBeneficioInfo objects and applies them as inserts, updates, deletes and
' in-memory row edits on the entity defined in the other partial part. AddNew, Insert and Alter
' all run ValidaDados first, so NCM_ncmb, CodNacao_ncmb, UF_ncmb and DataInicio_ncmb must be set
' before any of them is called. The delete paths need only Num_ncmb. AddNew and Delete look rows
' up in the loaded recordset with FindByPrimaryKey, and GetInfoData copies the current row back
' into a new info object.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _TabNCMBeneficio

    Private Sub ValidaDados(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo)
        Try

            ValidaDadosNotNull(objTabNCMBeneficioInfo)


        Catch ex As Exception
            ' A plain Throw rethrows the original exception with its stack intact; the handlers in
            ' this file add no handling of their own.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ncmb As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required column rather than stopping at the first, so one
    ''' exception reports them all. For example, with NCM_ncmb and UF_ncmb both Nothing the list
    ''' becomes "NCM_ncmb,UF_ncmb," with a trailing comma. DataFim_ncmb is not checked here; AddNew
    ''' and GetInfoData handle it as nullable.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo)

        Dim strNulos As String = ""
        Try

            If objTabNCMBeneficioInfo.NCM_ncmb Is Nothing Then
                strNulos += "NCM_ncmb,"
            End If

            If objTabNCMBeneficioInfo.CodNacao_ncmb Is Nothing Then
                strNulos += "CodNacao_ncmb,"
            End If

            If objTabNCMBeneficioInfo.UF_ncmb Is Nothing Then
                strNulos += "UF_ncmb,"
            End If

            If objTabNCMBeneficioInfo.DataInicio_ncmb = "#12:00:00 AM#" Then
                strNulos += "DataInicio_ncmb,"
            End If

            ' The exception is raised only for a non-empty list, which is passed as the second
            ' constructor argument after an empty first argument.
            If strNulos <> "" Then
	Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", strNulos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '**************************************************************************
    Public Overloads Sub AddNew(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo)

        Try

            ValidaDados(objTabNCMBeneficioInfo)
            ' With an empty recordset there is nothing to search, so a row is added directly.
            ' Otherwise a row with the same primary key is reused and its columns are overwritten,
            ' and a new row is added only when the search ends at EOF.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTabNCMBeneficioInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NCM_ncmb = objTabNCMBeneficioInfo.NCM_ncmb

            Me.CodNacao_ncmb = objTabNCMBeneficioInfo.CodNacao_ncmb

            Me.UF_ncmb = objTabNCMBeneficioInfo.UF_ncmb

            Me.DataInicio_ncmb = objTabNCMBeneficioInfo.DataInicio_ncmb

            ' A null DataFim_ncmb on the input becomes a column null rather than a date value.
            If objTabNCMBeneficioInfo.IsColumnNull(objTabNCMBeneficioInfo.ColumnNames().DataFim_ncmb) Then
                Me.SetColumnNull(objTabNCMBeneficioInfo.ColumnNames().DataFim_ncmb)
            Else
                Me.DataFim_ncmb = objTabNCMBeneficioInfo.DataFim_ncmb
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '**************************************************************************
    Public Function Insert(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo) As Integer

        Try

            ValidaDados(objTabNCMBeneficioInfo)
            MyBase.Insert(objTabNCMBeneficioInfo)
            ' The key is read from the same info object after MyBase.Insert, so the caller gets
            ' whatever Num_ncmb the insert left on it.
            Return objTabNCMBeneficioInfo.Num_ncmb

        Catch ex As Exception
            Throw
        End Try
    End Function

    '**************************************************************************
    Public Sub Alter(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo)
        Try

            ValidaDados(objTabNCMBeneficioInfo)
            MyBase.Alter(objTabNCMBeneficioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '**************************************************************************
    Public Overloads Sub Delete(ByVal Num_ncmb As Integer)
        Try
            ValidaDELETE(Num_ncmb)
            Dim objTabNCMBeneficioInfo As New TabNCMBeneficioInfo
            ' Only the key is filled in, because the delete path below uses nothing else.
            objTabNCMBeneficioInfo.Num_ncmb = Num_ncmb
            Delete(objTabNCMBeneficioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '**************************************************************************
    Public Overloads Sub Delete(ByVal objTabNCMBeneficioInfo As TabNCMBeneficioInfo)
        Dim objTabNCMBeneficio As New TabNCMBeneficio
        Try
            ValidaDELETE(objTabNCMBeneficioInfo.Num_ncmb)
            ' The database delete runs first. The loaded recordset is then brought into line by
            ' removing the same row locally.
            MyBase.Delete(objTabNCMBeneficioInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so callers keep their place whether or not the row was
                ' found.
                Me.ArmazenarPosicaoEFiltro()

                Dim objTabNCMBeneficioPKInfo As New TabNCMBeneficioInfo
                objTabNCMBeneficioPKInfo.Num_ncmb = objTabNCMBeneficioInfo.Num_ncmb

                Me.FindByPrimaryKey(objTabNCMBeneficioPKInfo)
                If Not Me.DefaultView.EOF Then
                    ' Only the current row is deleted and accepted, which leaves other pending
                    ' edits in the recordset as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '**************************************************************************
    Public Function GetInfoData() As TabNCMBeneficioInfo
        Dim objTabNCMBeneficioInfo As New TabNCMBeneficioInfo

        ' With no current row, where EOF or BOF is set, it returns an info object with no
        ' values filled in.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)

            objTabNCMBeneficioInfo.Num_ncmb = Me.Num_ncmb

            objTabNCMBeneficioInfo.NCM_ncmb = Me.NCM_ncmb

            objTabNCMBeneficioInfo.CodNacao_ncmb = Me.CodNacao_ncmb

            objTabNCMBeneficioInfo.UF_ncmb = Me.UF_ncmb

            objTabNCMBeneficioInfo.DataInicio_ncmb = Me.DataInicio_ncmb

            ' A null DataFim_ncmb is left unset on the returned object instead of being read as a
            ' date.
            If Not Me.IsColumnNull("DataFim_ncmb") Then
                objTabNCMBeneficioInfo.DataFim_ncmb = Me.DataFim_ncmb
            End If
        End If

        Return objTabNCMBeneficioInfo
    End Function

End Class
