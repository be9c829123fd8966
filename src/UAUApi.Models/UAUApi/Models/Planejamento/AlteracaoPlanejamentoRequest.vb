' Request data grouping a list of ItemPlanejamentoRequest with a user, a justification key and a
' confirmation flag. Nothing here checks Items for null.
Namespace UAUApi.Models.Planejamento
Public Class AlteracaoPlanejamentoRequest

    Public Property Items As List(Of ItemPlanejamentoRequest)

    Public Property Usuario As String

    Public Property ChaveJustificativa As String

    Public Property SeConfirmacao As Boolean

End Class
End Namespace
