' Carries only login_usuario, a single String, and nothing else.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ContaProcessoEmissaoPagamentoPorObraRequest
        Public Property login_usuario As String
    End Class
End Namespace
