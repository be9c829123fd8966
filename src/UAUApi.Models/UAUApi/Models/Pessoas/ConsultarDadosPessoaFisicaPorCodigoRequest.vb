' Input holding the codigopessoa_fis key for a lookup by code.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarDadosPessoaFisicaPorCodigoRequest
    Public Property codigopessoa_fis As Integer
End Class
End Namespace
