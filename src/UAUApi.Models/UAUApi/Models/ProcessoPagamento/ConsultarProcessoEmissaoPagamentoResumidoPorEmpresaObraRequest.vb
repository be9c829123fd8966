' Plain carrier of query inputs: a limit, where_clausule text, empresa and obra, inicial and final
' as strings, bank filters, status, a mobile flag, numero_processo, departamento and cargo.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest
        Public Property login_usuario As String
        Public Property limit As Integer
        Public Property where_clausule As String
        Public Property empresa As Integer
        Public Property obra As String
        Public Property inicial As String
        Public Property final As String
        ''' <summary>
        ''' banco is a String here but an Integer in ContaProcessoEmissaoPagamentoResumidoRequest,
        ''' so values do not map directly between them.
        ''' </summary>
        Public Property banco As String
        Public Property conta As String
        Public Property ListaBanco As List(Of Bancos)
        Public Property status As String
        Public Property requestMobile As Boolean
        Public Property numero_processo As Integer
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
