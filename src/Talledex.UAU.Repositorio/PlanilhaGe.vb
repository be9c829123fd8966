''' <summary>
''' Puts _PlanilhaGe behind a COM dual interface; loadDefaultView passes caller-built SQL to the
''' inherited LoadFromSql, rethrowing failures.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanilhaGe
    Inherits _PlanilhaGe

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
