' COM-visible AutoDual subclass of _ItensListaPrecoReferForn; loadDefaultView passes caller SQL to
' the inherited LoadFromSql and rethrows errors unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensListaPrecoReferForn
    Inherits _ItensListaPrecoReferForn

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub 
End Class
