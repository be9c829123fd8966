' Request with one String, nome_responsavel, which stays Nothing unless set.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ConsultarResponsaveisRequest
	Public Property nome_responsavel As String
End Class
End Namespace
