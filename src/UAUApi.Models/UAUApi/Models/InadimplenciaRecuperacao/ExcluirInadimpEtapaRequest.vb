' Request holding codigo_etapa and codigo_recup, both Integers, zero by default.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ExcluirInadimpEtapaRequest
	Public Property codigo_etapa As Integer
	Public Property codigo_recup As Integer
End Class
End Namespace
