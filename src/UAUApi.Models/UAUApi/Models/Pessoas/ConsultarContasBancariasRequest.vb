' Holds a single required string code, which data-annotation validation checks before use.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class ConsultarContasBancariasRequest
        ''' <summary>
        ''' Rejects Nothing, and by default an empty or whitespace-only string.
        ''' </summary>
        <Required()>
        Public Property codigo As String
    End Class
End Namespace
