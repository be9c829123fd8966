' Validates DataTVencInfo objects before adding, inserting or altering DataTVenc rows, then hands
' them to the base entity, and keeps the loaded recordset in step after deletes. AddNew reuses a
' loaded row with the same key instead of adding a duplicate. Delete removes the row through the
' base first and then from the local view, saving and restoring the cursor and filter around the
' lookup.
Imports UAUADODB

Partial Public Class _DataTVenc

    Private Sub ValidaDados(ByVal objDataTVencInfo As DataTVencInfo)
        Try

            ValidaDadosNotNull(objDataTVencInfo)


        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodTV_dtv As String, ByVal Data_dtv As Date)

    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names all of them. With both
    ''' fields missing, the list is "CodTV_dtv,Data_dtv," including the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDataTVencInfo As DataTVencInfo)
        Dim StrCampos As String = ""
        Try


            If objDataTVencInfo.CodTV_dtv Is Nothing Then
                StrCampos += "CodTV_dtv,"
            End If
            If objDataTVencInfo.Data_dtv = "#12:00:00 AM#" Then
                StrCampos += "Data_dtv,"
            End If
            If StrCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", StrCampos)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objDataTVencInfo As DataTVencInfo)
        Try

            ValidaDados(objDataTVencInfo)

            ' With rows loaded, a new row is added only when the key lookup ends at EOF. Otherwise
            ' the matching row stays current and the assignments below overwrite it.
            If Not RowCount = 0 Then

                FindByPrimaryKey(objDataTVencInfo)

                If DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

            ' These assignments go to whichever row is current, whether it is new or was found by
            ' the lookup.
            Me.CodTV_dtv = objDataTVencInfo.CodTV_dtv
            Me.Data_dtv = objDataTVencInfo.Data_dtv
    
        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Insert(ByVal objDataTVencInfo As DataTVencInfo)
        Try


            ValidaDados(objDataTVencInfo)

            MyBase.Insert(objDataTVencInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Alter(ByVal objDataTVencInfo As DataTVencInfo)

        Try


            ValidaDados(objDataTVencInfo)

            MyBase.Alter(objDataTVencInfo)

        Catch ex As Exception

            Throw

        End Try


    End Sub

    Public Overloads Sub Delete(ByVal CodTV_dtv As String, ByVal Data_dtv As DateTime)
        Try


            ValidaDELETE(CodTV_dtv, Data_dtv)

            ' Wraps the key values so both Delete overloads share one path.
            Dim entity As New DataTVencInfo
            entity.CodTV_dtv = CodTV_dtv
            entity.Data_dtv = Data_dtv

            Me.Delete(entity)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objDataTVencInfo As DataTVencInfo)

        Try


            ValidaDELETE(objDataTVencInfo.CodTV_dtv, objDataTVencInfo.Data_dtv)

            MyBase.Delete(objDataTVencInfo)

            ' The local view is touched only when rows are loaded. Position and filter are saved
            ' first because the key lookup moves the cursor.
            If Not RowCount = 0 Then

                ArmazenarPosicaoEFiltro()

                Dim objDataTVenc As New DataTVencInfo
                objDataTVenc.CodTV_dtv = objDataTVencInfo.CodTV_dtv
                objDataTVenc.Data_dtv = objDataTVencInfo.Data_dtv

                FindByPrimaryKey(objDataTVenc)

                If Not DefaultView.EOF Then
                    ' Drops the matching row from the local recordset so it agrees with the row
                    ' already deleted by the base call.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As DataTVencInfo
        Dim objdtvinfo As New DataTVencInfo
        ' Fields are copied unless the view is at EOF or BOF, which means it has no current
        ' row. In that case the returned object keeps its default values.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            objdtvinfo.CodTV_dtv = Me.CodTV_dtv
            objdtvinfo.Data_dtv = Me.Data_dtv
        End If
        Return objdtvinfo
    End Function

End Class
