' Input keying a lookup of a person's additional data by person code.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
Public Class ConsultarDadosAdicionaisPessoaPorChaveRequest

    <Required>
    Public Property codigo_pessoa As Integer

End Class
End Namespace
