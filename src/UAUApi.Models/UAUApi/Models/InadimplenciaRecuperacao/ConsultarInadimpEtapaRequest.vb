' Request pairing codigo_etapa with codigo_recup, both Integers defaulting to zero.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarInadimpEtapaRequest
	Public Property codigo_etapa As Integer
	Public Property codigo_recup As Integer
End Class
End Namespace
