' Company-person detail record keyed by an integer person code. Its contact and registration
' strings and its nullable nature and Simples flags all allow no value.
Namespace UAUApi.Models.Pessoas
    Public Class PessoaJuridicaCondicao
        Public Property CodigoPessoa As Integer
        Public Property ContatoPessoa As String
        Public Property ContatoPessoa2 As String
        Public Property InscricaoSuframa As String
        Public Property NaturezaPessoa As Byte?
        Public Property OptanteSimples As Boolean?
        Public Property CodigoANS As String
    End Class
End Namespace
