' Four-string request object; each field stays Nothing until set, and no property checks for empty
' values.
Namespace UAUApi.Models.CorreioEletronico
Public Class EnviarMailInternoRequest

    Public Property msg As String
    Public Property destino As String
    Public Property login As String
    Public Property assunto As String

End Class
End Namespace
