' COM-visible AutoDual subclass of _ItensNotaFiscalProduto whose loadDefaultView forwards caller
' SQL to LoadFromSql and rethrows any exception unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscalProduto
    Inherits _ItensNotaFiscalProduto

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
