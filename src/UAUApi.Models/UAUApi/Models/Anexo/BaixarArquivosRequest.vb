' Wraps the list of files to download, each given by a path and an origin.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Anexo
Public Class BaixarArquivosRequest

    ''' <summary>
    ''' Required rejects only a null list, so an empty list still passes validation.
    ''' </summary>
    <Required(ErrorMessage:="A lista de arquivos é obrigatória.")>
    Public Property Arquivos As List(Of ArquivoResponse)

End Class
End Namespace
