' Plain data models for proposal operations: client shares, index plans, insurance, retention
' costs, billing codes, shopping-lease details, cancellation and boleto generation. Most checks
' come from DataAnnotations Required attributes. The two request classes also name a
' FluentValidation validator through the Validator attribute. For the cancellation request, the
' validator defined here applies the rules.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports UAU.Cobranca.Services

Namespace UAUApi.Models.Proposta
    Public Class propostaCliente
        ''' <summary>
        ''' Required only rejects null, and a non-nullable value type such as this Integer is never
        ''' null, so an omitted value arrives as 0 and still passes.
        ''' </summary>
        <Required()>
        Public Property numCliente As Integer
        Public Property tipocliente As Byte
        Public Property porcTitular As Double
        Public Property emiteBoleto As Boolean
    End Class
    Public Class propostaPlanoIndex
        <Required()>
        Public Property dataReajuste As Date
        <Required()>
        Public Property numGrupoPlanoIdx As Short
        <Required()>
        Public Property codigoPlanoIndexador As String


    End Class
    Public Class propostaSeguro
        <Required()>
        Public Property tipoSeguro As Byte
        <Required()>
        Public Property porTaxa As Boolean
        <Required()>
        Public Property valor As Double
        <Required()>
        Public Property usuarioCadastro As String
        <Required()>
        Public Property dataCadastro As Date
        <Required()>
        Public Property cap As String

    End Class
    Public Class CustasRetencaoProposta
        <Required()>
        Public Property valorRetencao As Double
    End Class
    ''' <summary>
    ''' Unlike CustasRetencaoProposta, which holds only a value, this class ties each retention
    ''' amount to an installment number, a billing code and a due date.
    ''' </summary>
    Public Class PropostaCustasRetencaoParc
        <Required()>
        Public Property NumParcela As String
        <Required()>
        Public Property codigoCap As String
        <Required()>
        Public Property dataVencimento As Date
        <Required()>
        Public Property valorRetencao As Double

        ''' <summary>
        ''' These Byte fields have no Required attribute, so when they are omitted they default to
        ''' 0.
        ''' </summary>
        Public Property cobrarTaxaAdm As Byte
        Public Property CobrarCPMF As Byte
    End Class
    Public Class capProposta
        <Required()>
        Public Property tipoCap As Short
        <Required()>
        Public Property codigoCAP As String
    End Class
    Public Class shoppingProposta
        <Required()>
        Public Property codigoAtividade As String
        <Required()>
        Public Property tipoContrato As Byte
        <Required()>
        Public Property basePercentualAluguel As Byte
        <Required()>
        Public Property area As Double
        <Required()>
        Public Property frente As Double
        <Required()>
        Public Property profundidade As Double
        <Required()>
        Public Property numLocal As Integer
        <Required()>
        Public Property percententualAluguel As Double
        <Required()>
        Public Property ReceitaInformada As Byte
        <Required()>
        Public Property PercentualFPP As Double
    End Class
    ''' <summary>
    ''' The Validator attribute lets FluentValidation's attribute-based factory find
    ''' CancelarPropostaRequestValidation for this type.
    ''' </summary>
    <Validator(GetType(CancelarPropostaRequestValidation))>
    Public Class CancelarPropostaRequest
        <Required()>
        Public Property numeroProposta As Integer
        ''' <summary>
        ''' When these flags are omitted they are False, so by default the request cancels without
        ''' the sold-proposal or boleto-deletion options.
        ''' </summary>
        Public Property cancelarVendida As Boolean
        Public Property ExcluirBoletos As Boolean
    End Class

    Public Class CancelarPropostaRequestValidation
        Inherits AbstractValidator(Of CancelarPropostaRequest)
        Public Sub New()
            ' StopOnFirstFailure means only the first failing rule's message is reported. With 0,
            ' NotNull passes because an Integer is never null, and NotEmpty fails because 0 is the
            ' default. With -5, both of those pass and GreaterThan(0) fails.
            RuleFor(Function(x) x.numeroProposta).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O numero da proposta não pode estar vazio.").NotEmpty().WithMessage("O número da proposta não pode estar em branco.").GreaterThan(0).WithMessage("O número da proposta deve ser maior que 0.")

        End Sub

    End Class

    <Validator(GetType(GerarBoletoPropostaRequestValidation))>
    Public Class GerarBoletoRequest

        <Required()>
        Public Property parcelas As List(Of ParcelasBoleto)
        <Required()>
        Public Property datacalculo As Date
        Public Property antecipar As Boolean
        Public Property reajustar As Boolean
        Public Property excluirboletoexpirado As Boolean
        ''' <summary>
        ''' TipoCobrancaBancaria comes from the imported UAU.Cobranca.Services namespace.
        ''' </summary>
        Public Property formacobranca As TipoCobrancaBancaria
        Public Property boletosacadodetalhado As Boolean
        Public Property carnetresvias As Boolean
        Public Property validardadospendentes As Boolean
        Public Property acrescentarresiduo As Boolean
        Public Property usarpadraoboletoavulso As Boolean
        Public Property agruparparcelas As Boolean
        ''' <summary>
        ''' These three are nullable, so Nothing tells "not sent" apart from an explicit False or 0,
        ''' which the plain Boolean fields above cannot do.
        ''' </summary>
        Public Property ValorBoleto As Double?
        Public Property PadraoCobranca As Integer?
        Public Property ExcluirBoletosExistentes As Boolean?
    End Class

    Public Class ParcelasBoleto
        <Required()>
        Public Property empresa As Integer
        <Required()>
        Public Property obra As String
        <Required()>
        Public Property numproposta As Integer
        <Required()>
        Public Property numparcela As Integer
        <Required()>
        Public Property tipoparcela As String
        <Required()>
        Public Property numparcelagerada As Integer
        Public Property valordescontoantecipacao As Double


    End Class

    ''' <summary>
    ''' A response model whose only field carries the generated boleto as a String.
    ''' </summary>
    Public Class BoletoProposta
        Public Property boletoPDF As String
    End Class


End Namespace
