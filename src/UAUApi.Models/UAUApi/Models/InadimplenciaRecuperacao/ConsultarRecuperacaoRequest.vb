' Request combining Integer codigo_recup with a StatusRecuperacao value named status.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarRecuperacaoRequest
	Public Property codigo_recup As Integer
	Public Property status As StatusRecuperacao
End Class
End Namespace
