' Lets COM clients load this record class from SQL text they supply, run through LoadFromSql with
' no parameter list.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigSGQGrupoDeEmpresa
    Inherits _ConfigSGQGrupoDeEmpresa

    Public Sub loadDefaultView(sql As String)
        Try

            Dim query As String = sql

            Dim lista As ListDictionary = Nothing

            Me.LoadFromSql(query, lista, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            ' Any error from the load propagates unchanged.
            Throw
        Finally

        End Try
    End Sub
End Class
