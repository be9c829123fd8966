' Inputs for a site tolerance check: a value type code, a tolerance percentage, the original and
' delivered values, and the company and site.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ValidarPercToleranciaObraRequest
        Public Property tipo_valor() As Byte
        Public Property porc_tolerancia() As Double
        Public Property valor_original() As Double
        Public Property valor_entrega() As Double
        Public Property empresa() As Integer
        Public Property obra() As String
    End Class

End Namespace
