' Exposes _ItensVendaHist to COM via AutoDual; loadDefaultView hands caller SQL to LoadFromSql and
' rethrows errors.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensVendaHist
    Inherits _ItensVendaHist

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
