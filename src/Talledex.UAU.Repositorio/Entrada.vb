' Adds loadDefaultView, which fills the inherited _Entrada state from caller SQL through
' LoadFromSql and rethrows failures.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Entrada
    Inherits _Entrada

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
