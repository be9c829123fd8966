' Gives COM clients a way to fill this record class by running raw SQL text through the inherited
' LoadFromSql.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoServicoFiscalPrefeitura
    Inherits _CodigoServicoFiscalPrefeitura


    Public Sub loadDefaultView(ByVal sql As String)
        Try

            Dim query As String = sql

            Dim lista As System.Collections.Specialized.ListDictionary = Nothing

            Me.LoadFromSql(query, lista, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            ' Rethrows without wrapping, and the empty Finally adds no cleanup.
            Throw
        Finally

        End Try
    End Sub
End Class
