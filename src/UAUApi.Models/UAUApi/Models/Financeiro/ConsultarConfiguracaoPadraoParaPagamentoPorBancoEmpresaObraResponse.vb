' Returns emission type, payment form and payment type, each as a code string paired with its
' description.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarConfiguracaoPadraoParaPagamentoPorBancoEmpresaObraResponse
        Public Property CodTipoEmissao As String
        Public Property TipoEmissao As String
        Public Property CodFormaPagamento As String
        Public Property FormaPagamento As String
        Public Property CodTipoPagamento As String
        Public Property TipoPagamento As String
    End Class
End Namespace
