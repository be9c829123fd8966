' Holds one goods item given in payment: control number, value and description.
Namespace UAUApi.Models.Venda
    Public Class DTOBens
        Public Property NumControle As String
        Public Property Valor As Double
        Public Property Descricao As String

    End Class
End Namespace
