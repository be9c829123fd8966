' Batch request holding an EstruturaAnexoBase64 array beside one empresa integer and one usuario
' string.
Namespace UAUApi.Models.Anexo
    Public Class AnexarArquivosBase64Request
        Public Property lista_arquivos As EstruturaAnexoBase64()
        Public Property empresa As Integer
        Public Property usuario As String
    End Class
End Namespace
