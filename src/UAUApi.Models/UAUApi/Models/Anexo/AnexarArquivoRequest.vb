' Request shape carrying a file as raw bytes with its name, path, identifier, user and two further
' settings; no logic.
Namespace UAUApi.Models.Anexo
    Public Class AnexarArquivoRequest

        Public Property arquivo As Byte()
        Public Property nome As String
        Public Property caminho As String
        Public Property identificador As String
        Public Property usuario As String
        Public Property caminhoExclusivo As String
        Public Property controlaAnexoUAUWeb As Boolean
    End Class
End Namespace
