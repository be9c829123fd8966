' Groups an attachment's raw bytes with its file name, path and identifier.
Namespace UAUApi.Models.Anexo
Public Structure EstruturaAnexo
    ''' <summary>
    ''' Copying the structure copies the array reference, so the copies share the same bytes.
    ''' </summary>
    Public Property ConteudoArquivo As Byte()
    Public Property NomeArquivo As String
    Public Property CaminhoArquivo As String
    Public Property Identificador As String
End Structure
End Namespace
