' Adds loadDefaultView to the generated _RequisicoesFaturamentoDireto class; it fills the instance
' from raw SQL through LoadFromSql.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicoesFaturamentoDireto
    Inherits _RequisicoesFaturamentoDireto


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
