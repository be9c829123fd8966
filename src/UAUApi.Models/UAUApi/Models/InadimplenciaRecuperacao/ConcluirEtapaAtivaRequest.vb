' Request object carrying a single Integer, codigo_recup, with no logic or validation.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConcluirEtapaAtivaRequest
	Public Property codigo_recup As Integer
End Class
End Namespace
