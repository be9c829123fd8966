' Publishes _ItensHistSincronizacaoOrcaPlan to COM through AutoDual; loadDefaultView runs caller
' SQL via the inherited LoadFromSql, rethrowing any exception unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ItensHistSincronizacaoOrcaPlan
    Inherits _ItensHistSincronizacaoOrcaPlan

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
