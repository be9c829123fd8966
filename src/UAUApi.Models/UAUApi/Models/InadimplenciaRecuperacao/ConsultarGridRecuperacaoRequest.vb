' Request with three String properties, listaemp_obr, usuario_responsavel and listade_status,
' unparsed and unvalidated here.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarGridRecuperacaoRequest
	Public Property listaemp_obr As String
	Public Property usuario_responsavel As String
	Public Property listade_status As String
End Class
End Namespace
