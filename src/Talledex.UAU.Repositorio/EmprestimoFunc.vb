' Adds loadDefaultView, which fills the inherited _EmprestimoFunc state from caller SQL through
' LoadFromSql and rethrows failures unchanged.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmprestimoFunc

    Inherits _EmprestimoFunc

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
