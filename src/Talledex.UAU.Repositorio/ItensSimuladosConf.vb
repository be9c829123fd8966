' Exposes _ItensSimuladosConf to COM via AutoDual; loadDefaultView runs caller SQL through
' LoadFromSql and rethrows errors.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensSimuladosConf
    Inherits _ItensSimuladosConf

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
