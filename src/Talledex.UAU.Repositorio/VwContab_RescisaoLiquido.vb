' Wraps the [dbo].[VwContab_RescisaoLiquido] view as a COM-visible object whose Insert, Update and
' Delete throw instead of writing. CriaViewVwContab_RescisaoLiquido drops any existing view
' through DropViewExistente and then executes the supplied creation SQL. DropViewExistente
' consults ViewExistente first. Here it is Public, so callers may also drop the view on its own.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VwContab_RescisaoLiquido
    Inherits _VwContab_RescisaoLiquido
#Region "Métodos não permitidos"

    Protected Overrides Sub Insert(ByVal classeInfo As Talledex.UAU.DAL.Info)
        Throw New Exception("Não é permitido executar INSERT em uma View")
    End Sub

    Public Overrides Sub Update(Optional ByVal habilitaResyncCommand As Boolean = False)
        Throw New Exception("Não é permitido executar UPDATE em uma View")
    End Sub

    Protected Overrides Sub Delete(ByVal classeInfo As Talledex.UAU.DAL.Info)
        Throw New Exception("Não é permitido executar DELETE em uma View")
    End Sub

    'Cria uma View a partir da string passada por parametro...
    Public Sub CriaViewVwContab_RescisaoLiquido(ByVal sqlCriacao As String)

        ' Exclui a View, caso já exista
        DropViewExistente()

        ExecuteSql(sqlCriacao)

    End Sub

    Private Function ViewExistente() As Boolean

        Dim sql As String = "SELECT OBJECT_ID (N'[dbo].[VwContab_RescisaoLiquido]') " & _
                            "WHERE OBJECT_ID (N'[dbo].[VwContab_RescisaoLiquido]') IS NOT NULL"
        Dim rec As _Recordset = ExecuteSql(sql)

        'Verifica se Recordset veio vazio (nada!!!)...
        Try
            If rec.EOF Then
                Return False
            Else
                Return True
            End If
        Finally
            rec.Close()
        End Try

    End Function

    ''' <summary>
    ''' Because this method is Public, callers can remove the view without recreating it. It does
    ''' nothing when ViewExistente returns False.
    ''' </summary>
    Public Sub DropViewExistente()

        ' Verifica se a View existe...
        If ViewExistente() Then
            Dim sql As String = "DROP VIEW [dbo].[VwContab_RescisaoLiquido]"
            ExecuteSql(sql)
        End If

    End Sub

#End Region
End Class
