' An EstruturaAnexo array with one usuario, and no empresa unlike the Base64 batch.
Namespace UAUApi.Models.Anexo
    Public Class VincularListaArquivosRequest
        Public Property lista_arquivos As EstruturaAnexo()
        Public Property usuario As String
    End Class
End Namespace
