' Loads rows from caller-supplied SQL text via the inherited LoadFromSql, passing an empty
' parameter dictionary and the adCmdText command type.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ListaPrecoReferForn
    Inherits _ListaPrecoReferForn
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Dim List As New Collections.Specialized.ListDictionary()
            LoadFromSql(sql, List, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
