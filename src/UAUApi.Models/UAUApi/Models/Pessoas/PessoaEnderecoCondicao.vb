' Address record tied to an integer person code, with street, district, city, state and postal
' fields held as plain strings. The nullable numeric members let Nothing mean no value, as
' distinct from a stored 0.
Namespace UAUApi.Models.Pessoas
    Public Class PessoaEnderecoCondicao
        Public Property CodigoPessoa As Integer
        ''' <summary>
        ''' Non-nullable, so an unset address type reads as 0, never Nothing.
        ''' </summary>
        Public Property TipoEndereco As Byte
        Public Property EnderecoPessoa As String
        Public Property BairroPessoa As String
        Public Property CidadePessoa As String
        Public Property UfPessoa As String
        Public Property CepPessoa As String
        Public Property NumeroEnderecoPessoa As String
        Public Property ComplementoEndereco As String
        Public Property ReferenciaEndereco As String
        ''' <summary>
        ''' From here on, Byte? and Integer? keep an unknown value apart from a real 0.
        ''' </summary>
        Public Property EnderecoProprio As Byte?
        Public Property NumeroCidadeEndereco As Integer?
        Public Property NumeroBairroEndereco As Integer?
        Public Property NumeroLogadouroEndereco As Integer?
        Public Property CodigoEmpresaPessoa As Integer?
        Public Property NomeEmpresaPessoa As String
        Public Property TipoEnderecoEmpresa As Byte?
    End Class
End Namespace
