' Request holding only codigo_recup, an Integer that defaults to zero.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ValidarParcelaEmContasReceberRequest
	Public Property codigo_recup As Integer
End Class
End Namespace
