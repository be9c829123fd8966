' Only identificador is Required; empresa and the listanomes_arquivos name array are optional and
' may arrive null.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Anexo
    Public Class RetornarArquivosEmListaBytesRequest

        Public Property empresa As String

        <Required>
        Public Property identificador As String

        Public Property listanomes_arquivos As String()

    End Class
End Namespace
