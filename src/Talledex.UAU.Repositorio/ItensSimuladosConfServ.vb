' COM-visible AutoDual subclass of _ItensSimuladosConfServ whose loadDefaultView forwards caller
' SQL to the inherited LoadFromSql and rethrows any exception.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensSimuladosConfServ
    Inherits _ItensSimuladosConfServ

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
