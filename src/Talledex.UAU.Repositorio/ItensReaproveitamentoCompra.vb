' COM-visible AutoDual subclass of _ItensReaproveitamentoCompra; loadDefaultView hands raw SQL to
' the inherited LoadFromSql and rethrows any failure unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensReaproveitamentoCompra
    Inherits _ItensReaproveitamentoCompra

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
