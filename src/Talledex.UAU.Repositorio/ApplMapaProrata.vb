' Adds validation and row operations on top of the _ApplMapaProrata entity, using
' ApplMapaProrataInfo objects to carry one row. AddNew, Insert and Alter first call ValidaDados,
' which throws ExceptionValoresInvalidos naming each missing reference field. AddNew works on the
' loaded rows in memory, editing the row with the same key if one is loaded or appending
' otherwise. Insert, Alter and Delete pass the info object to the base class, and Delete also
' removes the row from the loaded set. GetInfoData reads the current row back into a fresh info
' object.
Imports System.Data.Common

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class ApplMapaProrata
    Inherits _ApplMapaProrata

    ' -----------------------------------------------------------------------------------
    ' Insere código para manipular exceções abaixo. É recomendável inserir no mínimo um 
    ' bloco TRY/CATCH em cada método das classes de negócio.  
    ' Também é recomendável usar a instrução THROW para transferir exceções de um método 
    ' chamador para o outro.
    ' -----------------------------------------------------------------------------------

#Region "ValidaDados"
    Private Sub ValidaDados(ByVal objApplMapaProrataInfo As ApplMapaProrataInfo)

        Try
            'Valida Not Null
            Call ValidaDadosNotNull(objApplMapaProrataInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal num_mapaproratappr As Long)

    End Sub
    Private Sub ValidaDadosNotNull(ByVal objApplMapaProrataInfo As ApplMapaProrataInfo)

        Dim sErr As String = ""

        Try
            ' Num_appl and Num_mapaprorata are both required. Each missing one appends its name
            ' and a comma, so one exception reports both, as "Num_appl,Num_mapaprorata,".
            If objApplMapaProrataInfo.Num_appl Is Nothing Then
                sErr = sErr & "Num_appl,"
            End If
            If objApplMapaProrataInfo.Num_mapaprorata Is Nothing Then
                sErr = sErr & "Num_mapaprorata,"
            End If

            If sErr <> "" Then
                Throw New ExceptionValoresInvalidos("", sErr)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "ADD NEW"
    Public Overloads Sub AddNew(ByVal objApplMapaProrataInfo As Talledex.UAU.Repositorio.ApplMapaProrataInfo)

        Try

            Call ValidaDados(objApplMapaProrataInfo)

            ' FindByPrimaryKey
            If Not Me.RowCount = 0 Then
                ' The search decides whether the loaded row with this key is edited or a new row
                ' is appended. EOF after it means there is no match.
                Me.FindByPrimaryKey(objApplMapaProrataInfo)
                'If exist register updates, else insert
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to match, so a new row is appended.
                MyBase.AddNew()
            End If

            ' Only the two reference columns are copied. The Num_mapaproratappr key is not set
            ' here.
            Me.Num_appl = objApplMapaProrataInfo.Num_appl
            Me.Num_mapaprorata = objApplMapaProrataInfo.Num_mapaprorata

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "INSERT"
    Public Overloads Function Insert(ByVal objApplMapaProrataInfo As Talledex.UAU.Repositorio.ApplMapaProrataInfo) As Integer

        Try
            Call ValidaDados(objApplMapaProrataInfo)

            Call MyBase.Insert(objApplMapaProrataInfo)

            ' The key is read from the info object after the base insert. As an Integer result, a
            ' key above Int32.MaxValue fails conversion with OverflowException.
            Return objApplMapaProrataInfo.Num_mapaproratappr

        Catch ex As Exception

            Throw

        End Try

    End Function
#End Region

#Region "ALTER"
    Public Overloads Sub Alter(ByVal objApplMapaProrataInfo As Talledex.UAU.Repositorio.ApplMapaProrataInfo)

        Try

            Call ValidaDados(objApplMapaProrataInfo)

            Call MyBase.Alter(objApplMapaProrataInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "DELETE"
    Public Overloads Sub Delete(ByVal num_mapaproratappr As Long)

        Try

            Call ValidaDELETE(num_mapaproratappr)

            Dim objApplMapaProrataInfo As New ApplMapaProrataInfo

            ' Only the key is filled. The object overload skips ValidaDados, so the unset
            ' reference fields are not checked.
            objApplMapaProrataInfo.Num_mapaproratappr = num_mapaproratappr

            Call Delete(objApplMapaProrataInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Public Overloads Sub Delete(ByVal objApplMapaProrataInfo As Talledex.UAU.Repositorio.ApplMapaProrataInfo)

        Dim objApplMapaProrata As New ApplMapaProrata

        Try

            Call ValidaDELETE(objApplMapaProrataInfo.Num_mapaproratappr)

            ' The table row is deleted first. The block below then drops the same key from the
            ' loaded rows.
            Call MyBase.Delete(objApplMapaProrataInfo)

            If Not Me.RowCount = 0 Then

                ' Saves the cursor and filter because FindByPrimaryKey moves them.
                ' RestaurarPosicaoFiltro restores them at the end.
                Call Me.ArmazenarPosicaoEFiltro()

                Dim objApplMapaProrataFilter As New ApplMapaProrataInfo
                objApplMapaProrataFilter.Num_mapaproratappr = objApplMapaProrataInfo.Num_mapaproratappr

                Call Me.FindByPrimaryKey(objApplMapaProrataFilter)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Accepted immediately, since the database row is already gone.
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
    Public Function GetInfoData() As Talledex.UAU.Repositorio.ApplMapaProrataInfo

        Dim objApplMapaProrataInfo As New ApplMapaProrataInfo

        ' With no current row, the caller gets an info object holding default values.
        If (Not (Me.DefaultView.EOF) AndAlso Not Me.DefaultView.BOF) Then
            objApplMapaProrataInfo.Num_appl = Me.Num_appl
            objApplMapaProrataInfo.Num_mapaprorata = Me.Num_mapaprorata
            objApplMapaProrataInfo.Num_mapaproratappr = Me.Num_mapaproratappr
        End If

        Return objApplMapaProrataInfo

    End Function
#End Region

End Class
