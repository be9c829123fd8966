' Holds a number, a byte Tipo and an installment number, with no behaviour.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class TributoProcesso
        Property Numero As Integer
        Property Tipo As Byte
        Property NumeroParcela As Integer

    End Class
End Namespace
