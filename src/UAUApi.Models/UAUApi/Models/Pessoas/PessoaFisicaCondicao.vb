' Individual-person detail record keyed by an integer person code, holding job, document, family,
' birth, nationality and tax data. Strings may be Nothing. Every date and every numeric or flag
' member is nullable, so a missing value is kept apart from 0, False or a default date. Only
' CodigoPessoa always has a value.
Namespace UAUApi.Models.Pessoas
    Public Class PessoaFisicaCondicao
        Public Property CodigoPessoa As Integer
        Public Property LotacaoPessoa As String
        Public Property CargoPessoa As String
        ''' <summary>
        ''' A nullable Date leaves an unknown date as Nothing instead of Date.MinValue.
        ''' </summary>
        Public Property DataAdmissao As Date?
        Public Property EnderecoCorrespondencia As Byte?
        Public Property EstadoCivil As Byte?
        Public Property DocumentoPessoa As String
        Public Property TipoDocumento As String
        Public Property DataDocumento As Date?
        Public Property SexoPessoa As Byte?
        Public Property NacionalidadePessoa As String
        ''' <summary>
        ''' Byte? limits the count to 0 through 255 and allows no value.
        ''' </summary>
        Public Property NumeroDependentes As Byte?
        Public Property NomePai As String
        Public Property DataNascimentoPai As Date?
        Public Property NomeMae As String
        Public Property DataNascimentoMae As Date?
        Public Property NaturalidadePessoa As String
        Public Property CodigoNacao As String
        Public Property CodigoGrauInstrucao As String
        Public Property CodigoRaca As String
        Public Property CodigoSituacaoMilitar As String
        Public Property UfNascimento As String
        Public Property CidadeNatal As Integer?
        Public Property FatorRH As String
        Public Property RegistroCasamento As Byte?
        Public Property NumeroCdi As String
        Public Property NumeroProfissao As Integer?
        ''' <summary>
        ''' Boolean? is three-state: True, False, or Nothing when not recorded.
        ''' </summary>
        Public Property UniaoEstavel As Boolean?
        Public Property DetalhaNacao As Byte?
        Public Property CodigoNacaoOrigem As String
        Public Property CodigoMunicipalNascimento As Integer?
        Public Property NumeroIndicativoFiscal As Byte?
        Public Property CodigoFormaTributacao As String
        Public Property Moeda As String
        ''' <summary>
        ''' Decimal? keeps amounts exact in base ten and allows no value.
        ''' </summary>
        Public Property Renda As Decimal?
    End Class
End Namespace
