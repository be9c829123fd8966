' Request body that carries a link number to query the pending items tied to it.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarPendenciasPorNumeroVinculoRequest
    Public Property numero_vinculo As Integer
End Class
End Namespace
