' Exposes the inherited data class to COM with a raw-SQL loader.
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VinculoNotaVenda
    Inherits _VinculoNotaVenda
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' No parameters are passed, so the SQL must be complete text.
            LoadFromSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
