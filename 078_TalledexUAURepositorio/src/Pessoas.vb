<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Pessoas
    Inherits _Pessoas

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The caller owns the SQL text, and a bare Throw rethrows with the original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
