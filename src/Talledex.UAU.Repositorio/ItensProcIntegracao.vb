' Wraps _ItensProcIntegracao for COM through AutoDual; loadDefaultView runs caller SQL via
' LoadFromSql and rethrows errors.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensProcIntegracao
    Inherits _ItensProcIntegracao


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


End Class
