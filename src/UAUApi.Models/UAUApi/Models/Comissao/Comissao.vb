' Defines the data shapes exchanged by commission queries: request objects carrying company,
' project, product and hierarchy keys, and result objects for commission models, commission
' structures and their installment splits. EstruturaComissao nests a list of
' DadosComissaoParcelamento, so one structure entry can carry its own installment rules. The
' classes hold data only; the single behaviour is ConsultarModeloComissaoRequestValidation, a
' FluentValidation validator that checks a request's company and project codes before it is used.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Comissao

  ''' <summary>
  ''' The Required attribute on a nullable Integer makes DataAnnotations model validation reject a
  ''' request whose codigoProduto is Nothing, while codigoPersonalizacao may stay Nothing.
  ''' </summary>
  Public Class ListaUnidades
    <Required>
    Public Property codigoProduto As Integer?
    Public Property codigoPersonalizacao As Integer?
  End Class
  
  '' Classe de validação para a consulta de modelos de comissão
  Public Class ConsultarModeloComissaoRequestValidation
    Inherits AbstractValidator(Of ConsultarModeloComissaoRequest)
    Sub New()
      ' StopOnFirstFailure means a null value reports only the first message and skips the later
      ' checks. For an integer, NotEmpty also rejects the default 0. InclusiveBetween caps the
      ' value at Short.MaxValue: for example, 32767 passes but 40000 fails with the range message.
      RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure) _
       .NotNull().WithMessage("O código da empresa não pode estar vazio.") _
       .NotEmpty().WithMessage("O código da empresa não pode estar em branco.") _
       .InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa deve estar entre 1 e 32767.")
      ' The same cascade applies to the project code. NotEmpty rejects an empty or all-whitespace
      ' string, and MaximumLength counts characters, so "12345" passes and "123456" fails.
      RuleFor(Function(x) x.codigoObra).Cascade(CascadeMode.StopOnFirstFailure) _
       .NotNull().WithMessage("O código da obra não pode estar vazio.") _
       .NotEmpty().WithMessage("O código da obra não pode estar em branco.") _
       .MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
    End Sub
  End Class

  Public Class ModeloComissao
    Public Property codigoComissao As Integer
    Public Property descricaoComissao As String
    Public Property padrao As Boolean
  End Class
  Public Class PropostaComissaoParcelamento
    Public Property numprop_pcp As Integer
    Public Property numpcs_pcp As Integer
    Public Property numparcel_pcp As Integer
    Public Property porcentrec_pcp As Double
    Public Property porcentparccom_pcp As Double
    Public Property formaLiberacao_pcp As Integer
    Public Property numParcelaProposta_pcp As Integer
    Public Property tipoPar_pcp As String
    Public Property codigoStatusEscritura_pcp As Integer
  End Class

  ''' <summary>
  ''' Each instance describes one person's share in a commission. It holds both a percentage and a
  ''' computed value, together with boolean flags, and carries the installment rules that apply to
  ''' that person.
  ''' </summary>
  Public Class EstruturaComissao
    Public Property numeroControle As Integer
    Public Property codigoPessoa As Integer
    Public Property nomePessoa As String
    Public Property codigoCargo As String
    Public Property descricaoCargo As String
    Public Property porcentual As Double
    Public Property valorComissao As Double
    Public Property pagamentoDireto As Boolean
    Public Property tipoLancamento As Integer
    Public Property sobreRecebimento As Boolean
    Public Property regraLiberacao As Boolean
    Public Property geraProcessoPgto As Boolean
    Public Property pertenceEstrutura As Boolean
    Public Property captador As Boolean
    Public Property geraComissao As Boolean
    Public Property cpfCnpjPessoa As String
    ''' <summary>
    ''' This property has no initializer, so it stays Nothing until a caller assigns a list. Code
    ''' that enumerates it must handle Nothing as well as an empty list.
    ''' </summary>
    Public Property comissaoParcelamento As List(Of DadosComissaoParcelamento)
  End Class

  Public Class DadosComissaoParcelamento
    Public Property numeroControle As Integer
    Public Property numeroParcela As Integer
    Public Property porcentualRecebido As Double
    Public Property porcentualParcela As Double
    Public Property FormaLiberacao As Integer
    Public Property NumeroParcelaVenda As Integer
    Public Property TipoParcela As String
    Public Property DescricaoTipoParcela As String
    Public Property CodigoStatusescritura As Integer
    Public Property DescricaoStatusescritura As String
  End Class

  Public Class ConsultaComissaoRequest
    Public Property lng_empresa As Integer
    Public Property obra As String
    Public Property cod_pes As Integer
    Public Property cod_hrq As Integer
    Public Property lngnum_com As Integer
    Public Property com_captador As Boolean
    Public Property valtotal_com As Double
    Public Property inicio As Boolean
    Public Property codpes_capta As Integer
    Public Property nomepes_capta As String
  End Class

  
  
  Public Class ConsultarHierarquiaPorChaveRequest
    ''' <summary>
    ''' The property is declared without As, so it is typed Object and accepts any value. Its
    ''' callers decide how the value is converted.
    ''' </summary>
    Public Property intcod_hierarquia
  End Class

  Public Class ExisteCaptadorEstruturaRequest
    ''' <summary>
    ''' The property is untyped in the same way as
    ''' ConsultarHierarquiaPorChaveRequest.intcod_hierarquia, so it is also Object.
    ''' </summary>
    Public Property intcod_hierarquia
  End Class

  Public Class ConsultarComissaoPadraoRequest
    ''' <summary>
    ''' empresa is a Short here, so values above 32767 cannot be represented. This matches the upper
    ''' bound the validator applies to company codes.
    ''' </summary>
    Public Property empresa As Short
    Public Property obra As String
    Public Property descricao As String
    Public Property cod_vendedor As Integer
    Public Property cod_hierarq As Integer
  End Class

  Public Class ConsultarComissaoPorEmpresaObraRequest
    Public Property empresa As Short
    Public Property obra As String
  End Class

  Public Class ConsultarCaptadoresDosProdutosRequest
    Public Property empresa As Short
    ''' <summary>
    ''' All chosen products arrive as a single string rather than a list. Splitting the string is
    ''' left to the code that consumes this request.
    ''' </summary>
    Public Property produtos_escolhidos As String
  End Class

  Public Class VerificaCaptadorProdutosEscolhidosRequest
    Public Property empresa As Short
    Public Property produtos_escolhidos As String
  End Class

  Public Class RetornaPorcentagemComissaoCaptadorRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property cod_hierarquia As Integer
    Public Property num_comissao As Short
  End Class

  Public Class RetornaPercentualComissaoRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property produto As Integer
    Public Property num_person As Integer
    Public Property num_comissao As Integer
    Public Property valorcomissao_contrato As Double
  End Class

  Public Class ConsultarPropComisParcRequest
    Public Property num_proposta As Integer
  End Class

  
  Public Class ConsultarComissaoParcelamentoRequest
    ''' <summary>
    ''' Unlike most requests in this namespace, empresa is an Integer here rather than a Short, so
    ''' it accepts company codes above Short.MaxValue.
    ''' </summary>
    Public Property empresa As Integer
    Public Property obra As String
    Public Property num_comiss As Integer
  End Class

End Namespace
