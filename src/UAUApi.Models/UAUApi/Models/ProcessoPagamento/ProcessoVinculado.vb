' Flat data holder for a linked process: description, due date, Double value, supplier code,
' nominal payee, item, fiscal obra, accounting histories for payable and paid entries, and
' financial movement category. It has no validation attributes or logic.
Namespace UAUApi.Models.ProcessoPagamento
Public Class ProcessoVinculado

    Public Property Descricao As String

    Public Property DataVencimento As Date

    ''' <summary>
    ''' Double, so amounts carry binary floating-point rounding.
    ''' </summary>
    Public Property Valor As Double

    Public Property Cap As String

    Public Property CodigoFornecedor As Integer

    Public Property Nominal As String

    Public Property ItemProcesso As String

    Public Property ObraFiscal As String

    Public Property HistoricoLancamentoContabilPagar As String

    Public Property HistoricoLancamentoContabilPago As String

    Public Property CategoriaMovimentacaoFinanceira As String

End Class
End Namespace
