' Adds loadDefaultView to the generated _ServicosTipologiaProducao class; it fills the instance
' from raw SQL via LoadFromSql.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ServicosTipologiaProducao
    Inherits _ServicosTipologiaProducao


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
