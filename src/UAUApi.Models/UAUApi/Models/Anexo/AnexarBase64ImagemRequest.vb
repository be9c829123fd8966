' Carries one file as a String rather than a byte array, plus name, path, identifier, user, image
' extension, two settings and an integer origem.
Namespace UAUApi.Models.Anexo
    Public Class AnexarBase64ImagemRequest
        Public Property arquivo As String
        Public Property nome As String
        Public Property caminho As String
        Public Property identificador As String
        Public Property usuario As String
        Public Property extensaoImagem As String
        Public Property caminhoExclusivo As String
        Public Property controlaAnexoUAUWeb As Boolean
        Public Property origem As Integer

    End Class
End Namespace
