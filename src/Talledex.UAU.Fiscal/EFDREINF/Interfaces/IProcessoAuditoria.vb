' Exposes the data of one process installment for auditing, with its status, due and payment
' dates, amounts and supplier. Both dates are plain DateTime values, not nullable, so assigning
' Nothing gives DateTime.MinValue instead of an empty date.
Namespace EFDREINF.Interfaces
    Public Interface IProcessoAuditoria

        Property Empresa() As Integer
        Property Obra() As String
        Property Processo() As Integer
        Property Parcela() As Integer
        Property StatusParcela() As String
        Property DataVencimento() As DateTime
        Property DataPagamento() As DateTime
        Property ValorPago() As Decimal
        Property ValorParcela() As Decimal
        Property ValorAcrescimo() As Decimal
        Property ValorDesconto() As Decimal
        Property CodigoFornecedor() As Integer
        Property CNPJFornecedor() As String
        Property NomeFornecedor() As String
    End Interface
End Namespace
