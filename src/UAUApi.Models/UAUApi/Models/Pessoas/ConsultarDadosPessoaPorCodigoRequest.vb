' Input holding the person code for a person-data lookup by code.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarDadosPessoaPorCodigoRequest
    Public Property codigo_pessoa As Integer
End Class
End Namespace
