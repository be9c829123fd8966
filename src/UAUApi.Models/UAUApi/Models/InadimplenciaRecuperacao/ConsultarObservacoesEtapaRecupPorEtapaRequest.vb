' Request holding codigo_etapa and codigo_recup, both plain Integer properties without validation.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarObservacoesEtapaRecupPorEtapaRequest
	Public Property codigo_etapa As Integer
	Public Property codigo_recup As Integer
End Class
End Namespace
