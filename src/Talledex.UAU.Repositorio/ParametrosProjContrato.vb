' Exposes the inherited data class to COM and adds two loaders: one runs caller-supplied SQL text,
' the other filters by company and contract.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametrosProjContrato
    Inherits _ParametrosProjContrato

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            LoadFromSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConsultarProjecaoPorContrato(ByVal empresa As Short, ByVal contrato As Integer)
        Try
            ' Both Where values must be set before Query.Load runs the query.
            Me.Where.Empresa_parcont.Value = empresa
            Me.Where.CodCont_parcont.Value = contrato
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
