' Exposes _ItensRequisicoes to COM via AutoDual; loadDefaultView loads rows from caller SQL and
' rethrows exceptions.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensRequisicoes
    Inherits _ItensRequisicoes

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
