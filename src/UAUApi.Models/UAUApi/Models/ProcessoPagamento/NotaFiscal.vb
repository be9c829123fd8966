' Groups a parcel number and an NFe number with NotaFiscalEntrada entries; the list is Nothing
' until assigned.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class NotaFiscal
        Public Property NumeroParcela As Integer
        Public Property NumeroNfe As String
        Public Property NotaEntrada As List(Of NotaFiscalEntrada)
    End Class
End Namespace
