' Publishes _ItensCotacaoServ to COM via AutoDual; loadDefaultView runs caller-supplied SQL
' through the inherited LoadFromSql and rethrows failures unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotacaoServ
    Inherits _ItensCotacaoServ

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
