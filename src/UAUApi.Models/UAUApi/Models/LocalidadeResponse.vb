' Flat response model pairing integer codes for logradouro, bairro and cidade with their
' descriptions, plus CEP and UF strings. Integer codes default to 0 when unset.
Namespace UAUApi.Models
Public Class LocalidadeResponse

    Public Property CEP As String

    Public Property CodigoLogradouro As Integer

    Public Property DescricaoLogradouro As String

    Public Property CodigoBairro As Integer

    Public Property Bairro As String

    Public Property CodigoCidade As Integer

    Public Property Cidade As String

    Public Property UF As String

End Class
End Namespace
