' One envelope recipient: e-mail, name and a Byte order position.
Namespace UAUApi.Models.DocumentosDigitais
    Public Class PessoasEvelopeRequest

        Property Email_enva As String
        Property Nome_enva As String
        Property Ordem_enva As Byte

    End Class
End Namespace
