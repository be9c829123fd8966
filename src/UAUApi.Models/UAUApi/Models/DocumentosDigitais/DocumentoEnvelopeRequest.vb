' One envelope document: Base64 content, extension, name and a Byte order position (0 to 255).
Namespace UAUApi.Models.DocumentosDigitais
    Public Class DocumentoEnvelopeRequest

        Property DocumentoBase64_envd As String
        Property Extensao_envd As String
        Property Nome_envd As String
        Property Ordem_envd As Byte

    End Class
End Namespace
