' Adds validation and row operations on top of the _AnexoOld entity, working with AnexoOldInfo
' objects that carry one row's values. AddNew, Insert and Alter first run ValidaDados, which
' gathers the names of missing required fields and throws ExceptionValoresInvalidos listing them.
' AddNew edits the loaded row set in memory, reusing the row with the same key when one is loaded.
' Insert, Alter and Delete hand the info object to the base class, and Delete also drops the
' matching row from the loaded set. GetInfoData copies the row under the cursor into a new info
' object.
Imports System.Data.Common

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class AnexoOld
    Inherits _AnexoOld

    ' -----------------------------------------------------------------------------------
    ' Insere código para manipular exceções abaixo. É recomendável inserir no mínimo um 
    ' bloco TRY/CATCH em cada método das classes de negócio.  
    ' Também é recomendável usar a instrução THROW para transferir exceções de um método 
    ' chamador para o outro.
    ' -----------------------------------------------------------------------------------

#Region "ValidaDados"
    ''' <summary>
    ''' Runs the required-field check. The Catch only rethrows, so ExceptionValoresInvalidos reaches
    ''' the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAnexoOldInfo As AnexoOldInfo)

        Try
            'Valida Not Null
            Call ValidaDadosNotNull(objAnexoOldInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal num_anexoold As Long)

    End Sub
    Private Sub ValidaDadosNotNull(ByVal objAnexoOldInfo As AnexoOldInfo)

        Dim sErr As String = ""

        Try
            If objAnexoOldInfo.Name_anexoold Is Nothing Then
                sErr = sErr & "Name_anexoold,"
            End If
            ' Length_anexoold is an Int32 and cannot be Nothing, so a length of 0 is what counts
            ' as missing.
            If objAnexoOldInfo.Length_anexoold = 0 Then
                sErr = sErr & "Length_anexoold,"
            End If

            ' The list keeps its trailing comma. With both fields missing the exception gets
            ' "Name_anexoold,Length_anexoold,".
            If sErr <> "" Then
                Throw New ExceptionValoresInvalidos("", sErr)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "ADD NEW"
    Public Overloads Sub AddNew(ByVal objAnexoOldInfo As Talledex.UAU.Repositorio.AnexoOldInfo)

        Try

            Call ValidaDados(objAnexoOldInfo)

            ' FindByPrimaryKey
            If Not Me.RowCount = 0 Then
                ' With rows loaded, the key search decides between editing the matching row and
                ' appending a new one. EOF after the search means no loaded row has that key.
                Me.FindByPrimaryKey(objAnexoOldInfo)
                'If exist register updates, else insert
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty set has nothing to search, so a new row is appended.
                MyBase.AddNew()
            End If

            ' A null Arq_anexoold in the info object becomes a column null instead of being
            ' copied. Num_anexoold is not copied at all, so the row keeps whatever key it already
            ' has.
            If objAnexoOldInfo.IsColumnNull(objAnexoOldInfo.ColumnNames.Arq_anexoold) Then
                Me.SetColumnNull(objAnexoOldInfo.ColumnNames.Arq_anexoold)
            Else
                Me.Arq_anexoold = objAnexoOldInfo.Arq_anexoold
            End If
            Me.Name_anexoold = objAnexoOldInfo.Name_anexoold
            Me.Length_anexoold = objAnexoOldInfo.Length_anexoold

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "INSERT"
    Public Overloads Function Insert(ByVal objAnexoOldInfo As Talledex.UAU.Repositorio.AnexoOldInfo) As Integer

        Try
            Call ValidaDados(objAnexoOldInfo)

            Call MyBase.Insert(objAnexoOldInfo)

            ' Returns the key read back from the info object after the base insert. Because the
            ' return type is Integer, a Long key above Int32.MaxValue raises OverflowException on
            ' conversion.
            Return objAnexoOldInfo.Num_anexoold

        Catch ex As Exception

            Throw

        End Try

    End Function
#End Region

#Region "ALTER"
    Public Overloads Sub Alter(ByVal objAnexoOldInfo As Talledex.UAU.Repositorio.AnexoOldInfo)

        Try

            Call ValidaDados(objAnexoOldInfo)

            Call MyBase.Alter(objAnexoOldInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "DELETE"
    Public Overloads Sub Delete(ByVal num_anexoold As Long)

        Try

            Call ValidaDELETE(num_anexoold)

            ' Only the key is set. The object overload called next does not run ValidaDados, so
            ' the empty fields do no harm.
            Dim objAnexoOldInfo As New AnexoOldInfo

            objAnexoOldInfo.Num_anexoold = num_anexoold

            Call Delete(objAnexoOldInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Public Overloads Sub Delete(ByVal objAnexoOldInfo As Talledex.UAU.Repositorio.AnexoOldInfo)

        Dim objAnexoOld As New AnexoOld

        Try

            Call ValidaDELETE(objAnexoOldInfo.Num_anexoold)

            ' The base delete runs first. The block below then removes the same key from the
            ' loaded rows so that the set matches the table.
            Call MyBase.Delete(objAnexoOldInfo)

            If Not Me.RowCount = 0 Then

                ' FindByPrimaryKey moves the cursor, so position and filter are saved here and put
                ' back by RestaurarPosicaoFiltro once the row is gone.
                Call Me.ArmazenarPosicaoEFiltro()

                Dim objAnexoOldFilter As New AnexoOldInfo
                objAnexoOldFilter.Num_anexoold = objAnexoOldInfo.Num_anexoold

                Call Me.FindByPrimaryKey(objAnexoOldFilter)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' The removal is accepted at once, because the table row was already deleted
                    ' by the base call.
                    Me.AcceptChanges()
                End If

                Call Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "GET INFO DATA"
    Public Function GetInfoData() As Talledex.UAU.Repositorio.AnexoOldInfo

        Dim objAnexoOldInfo As New AnexoOldInfo

        ' At EOF or BOF no row is current, so the info object comes back with its defaults.
        If (Not (Me.DefaultView.EOF) And Not Me.DefaultView.BOF) Then
            ' A null Arq_anexoold is left unset in the info object rather than read.
            If Not Me.IsColumnNull(objAnexoOldInfo.ColumnNames.Arq_anexoold) Then
                objAnexoOldInfo.Arq_anexoold = Me.Arq_anexoold
            End If
            objAnexoOldInfo.Name_anexoold = Me.Name_anexoold
            objAnexoOldInfo.Length_anexoold = Me.Length_anexoold
            objAnexoOldInfo.Num_anexoold = Me.Num_anexoold
        End If

        Return objAnexoOldInfo

    End Function
#End Region

End Class
