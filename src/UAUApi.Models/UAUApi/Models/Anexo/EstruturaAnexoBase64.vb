' Text form of an attachment: the content is a string, with extension, numeric origin and default
' path added.
Namespace UAUApi.Models.Anexo
Public Structure EstruturaAnexoBase64
    Public Property ConteudoArquivo As String
    Public Property NomeArquivo As String
    Public Property CaminhoArquivo As String
    Public Property Extension As String
    Public Property Identificador As String
    ''' <summary>
    ''' Origin is a Short here, while the download request's origin is an Integer.
    ''' </summary>
    Public Property Origem As Short
    Public Property CaminhoPadrao As String
End Structure
End Namespace
