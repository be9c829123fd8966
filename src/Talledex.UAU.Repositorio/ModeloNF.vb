' Runs caller-supplied SQL text through the inherited LoadFromSql with an empty parameter
' dictionary and the adCmdText command type.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModeloNF
    Inherits _ModeloNF
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Dim List As New Collections.Specialized.ListDictionary()
            LoadFromSql(sql, List, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
