' Carries one string field, insumo, as the only request input.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class BuscarCriterioDeVerificacaoRequest
    Public Property insumo As String
End Class
End Namespace
