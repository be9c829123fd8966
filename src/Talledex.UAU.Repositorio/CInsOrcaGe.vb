Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CInsOrcaGe
    Inherits _CInsOrcaGe

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Dim ls_Query As String = sql
            Dim lo_list As System.Collections.Specialized.ListDictionary = Nothing
            '
            Me.LoadFromSql(ls_Query, lo_list, UAUADODB.CommandTypeEnum.adCmdText)
            '
        Catch ex As Exception
            ' Rethrows the same exception with its stack intact.
            Throw
        Finally
        End Try
    End Sub
End Class
