' Request carrying only codigo_recup, which is zero when left unset.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarInadimpEtapaAtivaPorRecuperacaoRequest
	Public Property codigo_recup As Integer
End Class
End Namespace
