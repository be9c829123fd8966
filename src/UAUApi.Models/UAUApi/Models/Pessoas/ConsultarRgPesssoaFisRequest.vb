' Input holding the person code for the Rg lookup of a person.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarRgPesssoaFisRequest
    Public Property codigo_pessoa As Integer
End Class
End Namespace
