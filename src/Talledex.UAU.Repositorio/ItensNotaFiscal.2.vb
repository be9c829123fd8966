' Exposes _ItensNotaFiscal to COM through AutoDual; loadDefaultView runs caller SQL with the
' inherited LoadFromSql and rethrows errors.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscal
    Inherits _ItensNotaFiscal

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
