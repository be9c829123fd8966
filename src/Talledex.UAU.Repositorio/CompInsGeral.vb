' Fills this COM-visible record class from a raw SQL string, executed as a text command without
' bound parameters.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CompInsGeral
    Inherits _CompInsGeral

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Dim ls_Query As String = sql
            Dim lo_list As System.Collections.Specialized.ListDictionary = Nothing
            '
            Me.LoadFromSql(ls_Query, lo_list, UAUADODB.CommandTypeEnum.adCmdText)
            '
        Catch ex As Exception
            ' Rethrows unchanged, so callers see LoadFromSql's own error.
            Throw
        Finally
        End Try
    End Sub
End Class
