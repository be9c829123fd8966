' One planning line holding its company, obra, item, contract, product, service and insumo keys,
' along with a month and a Double value.
Namespace UAUApi.Models.Planejamento
Public Class ItemPlanejamentoRequest

    Public Property Empresa As Integer

    Public Property Obra As String

    Public Property Item As String

    Public Property Contrato As Integer

    Public Property Produto As Integer

    Public Property Servico As String

    Public Property Insumo As String

    Public Property Mes As DateTime

    Public Property Valor As Double

End Class
End Namespace
