' Names a file by nome_arquivo with an integer origem that is 0 when omitted.
Namespace UAUApi.Models.Anexo
    Public Class RetornaArquivoEmBytesRequest

        Public Property nome_arquivo As String

        Public Property origem As Integer
    End Class
End Namespace
