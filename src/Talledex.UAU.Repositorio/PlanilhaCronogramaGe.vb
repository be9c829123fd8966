''' <summary>
''' Puts _PlanilhaCronogramaGe behind a COM dual interface; loadDefaultView passes caller-built SQL
''' to the inherited LoadFromSql, rethrowing failures.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanilhaCronogramaGe
    Inherits _PlanilhaCronogramaGe

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
