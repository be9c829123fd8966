' Request carrying only codigo_recup as a plain Integer property.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarInadimpEtapasPorRecuperacaoRequest
	Public Property codigo_recup As Integer
End Class
End Namespace
