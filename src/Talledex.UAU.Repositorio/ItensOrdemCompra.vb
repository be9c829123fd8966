' Exposes _ItensOrdemCompra to COM via AutoDual; loadDefaultView loads rows from raw SQL and
' rethrows failures.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensOrdemCompra
    Inherits _ItensOrdemCompra

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
