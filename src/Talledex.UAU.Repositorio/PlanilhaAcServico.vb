''' <summary>
''' Puts _PlanilhaAcServico behind a COM dual interface; loadDefaultView passes caller-built SQL to
''' the inherited LoadFromSql, rethrowing failures.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanilhaAcServico
    Inherits _PlanilhaAcServico

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
