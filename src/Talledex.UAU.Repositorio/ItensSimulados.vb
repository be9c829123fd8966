' Wraps _ItensSimulados for COM through AutoDual; loadDefaultView sends raw SQL to LoadFromSql and
' rethrows failures.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensSimulados
    Inherits _ItensSimulados

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
