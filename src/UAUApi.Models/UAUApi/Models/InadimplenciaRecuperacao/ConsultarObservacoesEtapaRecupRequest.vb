' Request with a single Integer, codigo_recup, and no other members.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarObservacoesEtapaRecupRequest
	Public Property codigo_recup As Integer
End Class
End Namespace
