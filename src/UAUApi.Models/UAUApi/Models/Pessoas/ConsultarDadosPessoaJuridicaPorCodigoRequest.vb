' Input holding the codigopessoa_jur key for a lookup by code.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarDadosPessoaJuridicaPorCodigoRequest
    Public Property codigopessoa_jur As Integer
End Class
End Namespace
