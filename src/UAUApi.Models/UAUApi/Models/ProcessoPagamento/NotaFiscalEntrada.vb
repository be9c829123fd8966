' Plain data holder with no behaviour: identifiers, dates, an amount, byte-coded values and text
' codes for one record, each exposed as a public read-write property.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class NotaFiscalEntrada

        ''' <summary>
        ''' Properties declared without an access modifier are Public by default in a VB class, so
        ''' every member here is a public auto-property.
        ''' </summary>
        Property Serie As String
        Property CodigoFornecedor As Integer
        Property Especie As String
        Property NumeroNfAuxiliar As String
        Property Usuario As String
        Property Tipo As Byte
        Property OperacaoFiscal As String
        Property InscricaoEstadualSubstituto As String
        ''' <summary>
        ''' Dates are non-nullable, so any date left unset reads as Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Property DataEmissao As Date
        Property DataEntradaSaida As Date
        Property CidadePagamento As String
        Property UfPagamento As String
        ''' <summary>
        ''' Stored as Double, a binary floating-point type, so decimal amounts such as 0.1 are held
        ''' only approximately.
        ''' </summary>
        Property Valor As Double
        Property UFNf As String
        Property Observacao As String
        Property Status As Byte
        Property CodigoServico As String
        Property DataCadastro As Date
        Property UsuarioConferiuNota As String
        Property DataConferencia As Date
        Property EmpresaEscriturado As Short
        Property NumeroNfe As Integer
        Property EspecieNfe As String
        Property SerieNfe As String
        Property NumeroModoNfe As Integer
        Property NfEletronica As Byte
        Property NaturezaOperacao As String
        Property OptanteSimplesNacional As Byte
        Property SPEDPisCofins As Byte
        Property ObraRelatorioAdministrativo As String
        Property RelatoriAdministrativo As Integer
        ''' <summary>
        ''' Strings default to Nothing when unset, not to an empty string.
        ''' </summary>
        Property ChaveNFe As String
        Property Cidade As String
        Property ClasseConsumo As String
        Property TipoLigacao As Byte
        Property GrupoTensao As String
        Property TipoAssinante As Byte
        Property Anexos As Byte
        Property NFeEmissaoPropria As Byte
        Property NumeroLoteNfe As Integer
        Property CodigoFiscal As Integer
        Property NumeroServicoFiscal As Integer
        Property NumeroApuracaoDiferencialAliqICMS As Integer
        Property EnviarSPEDReinfo As Byte
        Property CodigoTipoServicoREINF As String
        Property Obra As String


    End Class
End Namespace
