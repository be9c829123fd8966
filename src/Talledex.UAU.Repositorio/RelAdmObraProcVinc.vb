' Adds loadDefaultView, which fills the inherited _RelAdmObraProcVinc class from a raw SQL string
' through LoadFromSql.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelAdmObraProcVinc
    Inherits _RelAdmObraProcVinc

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
