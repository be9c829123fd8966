''' <summary>
''' Puts _PlanoSaudeProvDesc behind a COM dual interface; LoadDefaultView, public by default, passes
''' caller-built SQL to the inherited LoadFromSql.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeProvDesc
    Inherits _PlanoSaudeProvDesc

    Sub LoadDefaultView(sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
