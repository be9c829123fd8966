' COM-visible AutoDual wrapper over _ItensDeEstrutura whose loadDefaultView hands caller SQL to
' LoadFromSql and rethrows errors as-is.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensDeEstrutura
    Inherits _ItensDeEstrutura

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
