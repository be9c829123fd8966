' Only identificador is marked Required; nome_arquivo may be null, and origem is 0 when omitted.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Anexo
    Public Class ExcluirAnexosRequest

        <Required>
        Public Property identificador As String

        Public Property nome_arquivo As String

        Public Property origem As Integer

    End Class
End Namespace
