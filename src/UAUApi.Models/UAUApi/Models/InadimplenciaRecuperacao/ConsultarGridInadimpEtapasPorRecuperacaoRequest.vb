' Request holding codigo_recup plus an AtivoInativoEtapa value named ativo_inativo, without
' behavior.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarGridInadimpEtapasPorRecuperacaoRequest
	Public Property codigo_recup As Integer
	Public Property ativo_inativo As AtivoInativoEtapa
End Class
End Namespace
