' Holds a download result as three strings: a file path, a format type and the returned file.
Namespace UAUApi.Models.Anexo
Public Class BaixarArquivosResponse

    Public Property CaminhoArquivo As String
    Public Property TipoFormato As String
    Public Property ArquivoRetorno As String

End Class
End Namespace
