' Pairs one Chave string with a List of Valores strings.
Namespace UAUApi.Models.Anexo
    Public Class ListaArquivoPorChaveRequest
        Public Property Chave As String

        Public Property Valores As List(Of String)


    End Class
End Namespace
