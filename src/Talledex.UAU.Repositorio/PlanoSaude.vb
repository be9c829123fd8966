''' <summary>
''' Puts _PlanoSaude behind a COM dual interface; LoadDefaultView is public by default and passes
''' caller-built SQL to the inherited LoadFromSql.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaude
    Inherits _PlanoSaude

    Sub LoadDefaultView(sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
