' Adds loadDefaultView, which fills the inherited _DadosProcParamIntegracao state from caller SQL
' through LoadFromSql and rethrows failures unchanged.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DadosProcParamIntegracao
    Inherits _DadosProcParamIntegracao

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
