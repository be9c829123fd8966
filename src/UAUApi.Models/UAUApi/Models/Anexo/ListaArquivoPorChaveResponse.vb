' Groups a list of ArquivoResponse objects under one Chave string.
Namespace UAUApi.Models.Anexo
    Public Class ListaArquivoPorChaveResponse

        Public Property Chave As String
        Public Property Arquivos As List(Of ArquivoResponse)

    End Class
End Namespace
