' Loads this COM-visible record class from SQL the caller supplies, passed as text with no
' parameter list.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoServicoFiscalContribuinte
    Inherits _CodigoServicoFiscalContribuinte

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Dim ls_Query As String = sql
            Dim lo_list As System.Collections.Specialized.ListDictionary = Nothing
            '
            Me.LoadFromSql(ls_Query, lo_list, UAUADODB.CommandTypeEnum.adCmdText)
            '
        Catch ex As Exception
            ' Any failure from LoadFromSql reaches the caller unchanged, with its original stack.
            Throw
        Finally
        End Try
    End Sub
End Class
