' Checks approval-emission records and applies them to the rows this partial class holds, through
' AddNew, Insert, Alter and Delete overloads that run a check before the base class acts. AddNew
' reuses the row found by primary key, or adds a new one, and copies the record's fields into it.
' Nullable columns are carried across as nulls. Delete removes the record through the base class
' and then drops the matching cached row, saving and restoring the view's position and filter
' around the search. GetInfoData copies the current row back into a new info object.
Imports System

	
Partial Public MustInherit Class _AprovEmissao

    Private Sub ValidaDados(ByVal objAprovEmissaoInfo As AprovEmissaoInfo)
        Try

            ' Any exception from the check is rethrown unchanged, so the caller sees the original
            ' error and stack.
            ValidaDadosNotNull(objAprovEmissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_apv As Int32)
    End Sub



#Region "ValidaDadosNotNull"
    Private Sub ValidaDadosNotNull(ByVal objAprovEmissaoInfo As AprovEmissaoInfo)
        ' Each missing field name is added with a trailing comma. If both are missing, the list
        ' becomes "Obra_apv,Quem_apv,", and it is passed to the exception with an empty message.
        Dim campos As String = ""
        Try
            If objAprovEmissaoInfo.Obra_apv Is Nothing Then campos &= "Obra_apv,"
            If objAprovEmissaoInfo.Quem_apv Is Nothing Then campos &= "Quem_apv,"


            If campos <> "" Then Throw New ExceptionValoresInvalidos("", campos)


        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


    Public Overloads Sub AddNew(ByVal objAprovEmissaoInfo As AprovEmissaoInfo)
        Try

            ValidaDados(objAprovEmissaoInfo)
            ' With cached rows, a primary-key search runs first. If it finds a match, that row
            ' stays current and is overwritten below. If not, a new row is added. With no rows, a
            ' new row is added without searching.
            If RowCount <> 0 Then
                FindByPrimaryKey(objAprovEmissaoInfo)


                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()

                    End If


            Else
                MyBase.AddNew()
            End If


                ' The fields are assigned to whichever row is current after the branch above.
                ' Empresa, process, parcel, obra and quem are copied directly.
                Empresa_apv = objAprovEmissaoInfo.Empresa_apv
                NumProc_apv = objAprovEmissaoInfo.NumProc_apv
                NumParc_apv = objAprovEmissaoInfo.NumParc_apv
                Obra_apv = objAprovEmissaoInfo.Obra_apv
                Quem_apv = objAprovEmissaoInfo.Quem_apv
                ' The source's null flag decides the outcome, so a null column becomes null here
                ' instead of taking a default value.
                If objAprovEmissaoInfo.IsColumnNull(objAprovEmissaoInfo.ColumnNames().DataAprov_apv) Then
                    SetColumnNull(objAprovEmissaoInfo.ColumnNames().DataAprov_apv)
                Else
                    DataAprov_apv = objAprovEmissaoInfo.DataAprov_apv
                End If
                If objAprovEmissaoInfo.IsColumnNull(objAprovEmissaoInfo.ColumnNames().CodCargo_apv) Then
                    SetColumnNull(objAprovEmissaoInfo.ColumnNames().CodCargo_apv)
                Else
                    CodCargo_apv = objAprovEmissaoInfo.CodCargo_apv
                End If
                If objAprovEmissaoInfo.IsColumnNull(objAprovEmissaoInfo.ColumnNames().CodDep_apv) Then
                    SetColumnNull(objAprovEmissaoInfo.ColumnNames().CodDep_apv)
                Else
                    CodDep_apv = objAprovEmissaoInfo.CodDep_apv
                End If
                If objAprovEmissaoInfo.IsColumnNull(objAprovEmissaoInfo.ColumnNames().NumJusAprov_apv) Then
                    SetColumnNull(objAprovEmissaoInfo.ColumnNames().NumJusAprov_apv)
                Else
                    NumJusAprov_apv = objAprovEmissaoInfo.NumJusAprov_apv
                End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overloads Function Insert(ByVal objAprovEmissaoInfo As AprovEmissaoInfo) As Int32
        Try
            ValidaDados(objAprovEmissaoInfo)
            MyBase.Insert(objAprovEmissaoInfo)
            ' The key is read from the info object after the base insert has run, and that value
            ' is returned.
            Return objAprovEmissaoInfo.Num_apv
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Overloads Sub Alter(ByVal objAprovEmissaoInfo As AprovEmissaoInfo)
        Try
            ValidaDados(objAprovEmissaoInfo)
            MyBase.Alter(objAprovEmissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal Num_apv As Int32)
        Try
            ValidaDELETE(Num_apv)
            ' A new info object is built with only the key set, so the object overload can handle
            ' the removal.
            Dim objAprovEmissaoInfo As New AprovEmissaoInfo()
            objAprovEmissaoInfo.Num_apv = Num_apv
		Delete(objAprovEmissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objAprovEmissaoInfo As AprovEmissaoInfo)

        Dim objAprovEmissao As New AprovEmissao()
        Try
            ValidaDELETE(objAprovEmissaoInfo.Num_apv)
            ' The record is removed through the base class first. The block below only keeps the
            ' locally held rows in step.
            MyBase.Delete(objAprovEmissaoInfo)
            If RowCount <> 0 Then
                ' Position and filter are saved because the key search below moves the view.
                ArmazenarPosicaoEFiltro()
                Dim objAprovEmissaoInfoAux As New AprovEmissaoInfo()
                objAprovEmissaoInfoAux.Num_apv = objAprovEmissaoInfo.Num_apv

    			FindByPrimaryKey(objAprovEmissaoInfoAux)
                ' EOF after the search means the row is not held locally, so only the base delete
                ' applies.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' The change is accepted right after the view deletion, committing the local
                    ' removal.
                    AcceptChanges()
                End If


                ' Restored even when no row matched, so the view is returned as it was found.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info object. When the view has no current row, the
    ''' object is returned with nothing copied.
    ''' </summary>
    Public Function GetInfoData() As AprovEmissaoInfo
        Dim objAprovEmissaoInfo As AprovEmissaoInfo = new AprovEmissaoInfo()

        ' This is false when EOF or BOF is set, which means the view has no current row.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            objAprovEmissaoInfo.Empresa_apv = Empresa_apv
            objAprovEmissaoInfo.NumProc_apv = NumProc_apv
            objAprovEmissaoInfo.NumParc_apv = NumParc_apv
            objAprovEmissaoInfo.Obra_apv = Obra_apv
            objAprovEmissaoInfo.Quem_apv = Quem_apv
            If Not IsColumnNull("DataAprov_apv") Then
                objAprovEmissaoInfo.DataAprov_apv = DataAprov_apv
            End If
            If Not IsColumnNull("CodCargo_apv") Then
                objAprovEmissaoInfo.CodCargo_apv = CodCargo_apv
            End If
            If Not IsColumnNull("CodDep_apv") Then
                objAprovEmissaoInfo.CodDep_apv = CodDep_apv
            End If
            If Not IsColumnNull("NumJusAprov_apv") Then
                objAprovEmissaoInfo.NumJusAprov_apv = NumJusAprov_apv
            End If
            objAprovEmissaoInfo.Num_apv = Num_apv

        End If

        Return objAprovEmissaoInfo
    End Function

End Class
