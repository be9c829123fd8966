' Exposes _ProspectEndereco to COM as an AutoDual class and adds LoadDefaultView, which fills its
' rows from caller-supplied SQL.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectEndereco
    Inherits _ProspectEndereco

#Region "Métodos Manuais"
    Public Sub LoadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

End Class
