' Holds one cash payment: control number, value, who received it and when.
Namespace UAUApi.Models.Venda
    Public Class DTODinheiro
        Public Property NumControle As Integer
        Public Property Valor As Double
        Public Property QuemRecebeu As String
        Public Property DataRecebeu As Date

    End Class
End Namespace
