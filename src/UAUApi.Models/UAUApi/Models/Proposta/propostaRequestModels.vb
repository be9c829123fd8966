' Plain property classes that carry the parts of a proposal request: installment parameters in two
' shapes, commissions, items and commission installment splits. None of them holds logic. Members
' marked Required are checked by DataAnnotations validation, and itensProposta is also bound to a
' FluentValidation validator through its class attribute. Nullable members use Nothing to mean the
' value was not supplied. Plain value-type members fall back to their defaults, such as 0 or the
' minimum Date, when absent.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Proposta
    ''' <summary>
    ''' Holds the same installment settings as propostaParametroParcelas but has no Required checks
    ''' and uses different types for several members. Copying between the two classes therefore
    ''' needs explicit conversion, for example tipoValor (Boolean here, Byte there) and
    ''' carenciaAtraso (Byte here, Integer there).
    ''' </summary>
    Public Class propostaParamModeloParcelas
        Public Property numParametro As Short
        Public Property tipoParcela As String
        Public Property numParcela As Integer
        Public Property valorParcela As Double
        Public Property percentualJuros As Double
        Public Property frequencia As String
        Public Property reajuste As String
        Public Property amortizacao As Byte
        Public Property beginEnd As Byte
        Public Property dataCadParcela As Date
        Public Property dataJuros As Date
        Public Property dataReajuste As Date
        Public Property jurosComJuros As Byte
        Public Property grupoPlanoIndex As Short
        Public Property tipoValor As Boolean
        ''' <summary>
        ''' Both members are nullable, so Nothing marks an unset second interest instead of a zero
        ''' percentage or the minimum Date.
        ''' </summary>
        Public Property dataSegundoJuros As Date?
        Public Property percentualSegundoJuros As Double?
        Public Property carenciaAtraso As Byte
        Public Property carenciaAtrasoCorrecao As Byte
        Public Property cobrarJurosProRata As Byte
        Public Property cobrarJurosProRataPrimeiroMes As Boolean
        Public Property competencia As Byte?

    End Class
    Public Class propostaParametroParcelas
        <Required>
        Public Property NumParametro As Short
        <Required>
        Public Property tipoParcela As String
        <Required>
        Public Property numParcela As Integer
        Public Property valorParcela As Double
        Public Property valorTotalParcela As Double
        Public Property percentualParcela As Double
        ''' <summary>
        ''' dataParcela takes the place of dataCadParcela in the model class, and juros takes the
        ''' place of percentualJuros. This class also adds valorTotalParcela and percentualParcela.
        ''' </summary>
        <Required>
        Public Property dataParcela As Date
        <Required>
        Public Property dataJuros As Date
        <Required>
        Public Property dataReajuste As Date
        Public Property juros As Double
        Public Property dataSegundoJuros As Date?
        Public Property percentualSegundoJuros As Double?
        <Required>
        Public Property frequencia As String
        Public Property reajuste As String
        Public Property amortizacao As Byte
        Public Property beginEnd As Byte
        Public Property jurosComJuros As Byte
        <Required>
        Public Property planoIndexParcela As Short
        ''' <summary>
        ''' These are Byte and Integer here, while the model class holds tipoValor as Boolean and
        ''' both carencia members as Byte.
        ''' </summary>
        Public Property tipoValor As Byte
        Public Property carenciaAtraso As Integer
        Public Property carenciaAtrasoCorrecao As Integer
        Public Property cobrarJurosProRata As Byte
        Public Property cobrarJurosProRataPrimeiroMes As Byte
        Public Property competencia As Byte?
    End Class

    ''' <summary>
    ''' Each adjustment to a commission is kept as a value, user and date triple, once for the
    ''' Acrescimo members and once for the Desconto members.
    ''' </summary>
    Public Class comissaoProposta
        <Required>
        Public Property numComissao As Integer
        <Required>
        Public Property codPessoa As Integer
        <Required>
        Public Property PorcComissao As Double
        <Required>
        Public Property valorComissao As Double
        Public Property tipoPagamento As Byte
        Public Property tipoLancamento As Byte
        Public Property sobreRecebimento As Byte
        ''' <summary>
        ''' Unlike the other Byte flags here, regraLiberacao is nullable, so Nothing stays distinct
        ''' from 0.
        ''' </summary>
        Public Property regraLiberacao As Byte?
        Public Property gerarProcesso As Byte
        Public Property indicaCaptador As Byte
        Public Property codigoCargo As String
        Public Property parteHierarquia As Boolean
        Public Property gerarComissao As Boolean
        Public Property valorAcrescimo As Double
        Public Property usrAcrescimo As String
        Public Property dataAcrescimo As Date
        Public Property valorDesconto As Double
        Public Property usrDesconto As String
        Public Property dataDesconto As Date
    End Class
    ''' <summary>
    ''' The attribute links this class to itensPropostaRequestValidation for FluentValidation,
    ''' separately from the DataAnnotations Required attributes on its members.
    ''' </summary>
    <Validator(GetType(itensPropostaRequestValidation))>
    Public Class itensProposta
        <Required>
        Public Property codEmpresa As Short
        <Required>
        Public Property codProduto As Integer
        <Required>
        Public Property NumPersonalizacao As Integer
        <Required>
        Public Property precoProduto As Double
        <Required>
        Public Property qtdeProduto As Double
        <Required>
        Public Property Contrato As Integer
        <Required>
        Public Property itemProduto As String
        Public Property valComissaoDireta As Double
        Public Property porcentualComissao As Double
        ''' <summary>
        ''' The unit by client, branch, lot and block, with its sale value.
        ''' </summary>
        Public Property numcli As Integer
        Public Property numFilial As Integer
        Public Property numlot As String
        Public Property numQuadra As String
        Public Property valVendaItem As Double
    End Class
    ''' <summary>
    ''' Only NumComissaoParc and NumeroParcela are Required. FormaLiberacao, NumeroParcelaProposta
    ''' and CodigoStatusescritura are nullable Integers that hold Nothing when not given.
    ''' </summary>
    Public Class ComissaoParcelamento
        <Required>
        Public Property NumComissaoParc As Integer
        <Required>
        Public Property NumeroParcela As Integer
        Public Property porcentagemRecebimento As Double
        Public Property porcentualComissao As Double
        Public Property FormaLiberacao As Integer?
        Public Property NumeroParcelaProposta As Integer?
        Public Property TipoParcela As String
        Public Property CodigoStatusescritura As Integer?
    End Class
End Namespace
