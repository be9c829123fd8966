' Carries a payment form and a default emission type as text, and a numeric TipoPagamento.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ObraConfigPagamentoDTO
    Public Property FormaPagamento As String

    Public Property TipoEmissaoPadrao As String

    Public Property TipoPagamento As Int32
End Class
End Namespace
