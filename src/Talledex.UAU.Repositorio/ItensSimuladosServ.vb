' Publishes _ItensSimuladosServ to COM through AutoDual; loadDefaultView loads rows from raw SQL
' and rethrows failures.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensSimuladosServ
    Inherits _ItensSimuladosServ


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
