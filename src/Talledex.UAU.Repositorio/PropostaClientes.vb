' Exposes _PropostaClientes to COM as an AutoDual class and adds loadDefaultView, which fills its
' rows from caller-supplied SQL.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaClientes
    Inherits _PropostaClientes

#Region "Load By"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

End Class
