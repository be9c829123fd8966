' Holds query values like the per-empresa request, without limit, where_clausule, empresa, obra,
' departamento or cargo, and with banco typed as Integer.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ContaProcessoEmissaoPagamentoResumidoRequest
        Public Property login_usuario As String
        Public Property inicial As String
        Public Property final As String
        Public Property banco As Integer
        Public Property conta As String
        Public Property ListaBanco As List(Of Bancos)
        Public Property status As String
        Public Property requestMobile As Boolean
        Public Property numero_processo As Integer
    End Class

    ''' <summary>
    ''' Item type of ListaBanco both here and in
    ''' ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest.
    ''' </summary>
    Public Class Bancos
        Public Property codigo As Integer
        Public Property descricao As String
        Public Property digitoBanco As String
        Public Property obsBanco As String
    End Class
End Namespace
