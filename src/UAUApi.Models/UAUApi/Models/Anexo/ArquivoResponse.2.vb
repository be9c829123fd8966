' Describes one file for a download request: its full path and a numeric origin, both marked
' Required.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Anexo
Public Class ArquivoResponse

    <Required(ErrorMessage:="O caminho completo é obrigatório.")>
    Public Property CaminhoCompleto As String

    <Required(ErrorMessage:="A origem é obrigatória.")>
    Public Property Origem As Integer

End Class
End Namespace
