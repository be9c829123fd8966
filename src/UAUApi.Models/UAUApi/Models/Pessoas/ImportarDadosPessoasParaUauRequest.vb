' Import input carrying the people data as one required xml string.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
Public Class ImportarDadosPessoasParaUauRequest

    <Required>
    Public Property xml As String

End Class
End Namespace
