' Loads this COM-visible record class from a SQL string the caller passes, sent as plain command
' text.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoImposto
    Inherits _CodigoImposto

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            Dim query As String = sql

            ' Nothing here means no bound parameters go with the query.
            Dim lista As System.Collections.Specialized.ListDictionary = Nothing

            Me.LoadFromSql(query, lista, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

End Class
