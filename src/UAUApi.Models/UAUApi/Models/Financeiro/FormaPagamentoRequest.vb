' Pairs a Byte type code (0 to 255) with a bank string.
Namespace UAUApi.Models.Financeiro
    Public Class FormaPagamentoRequest
        Public Property CodigoTipo As Byte
        Public Property Banco As String
    End Class
End Namespace
