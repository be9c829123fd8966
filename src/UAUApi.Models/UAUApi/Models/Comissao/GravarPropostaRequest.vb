' Request models for the commission endpoints, paired with FluentValidation validators that the
' Validator attribute binds to each model. The validators check each property with a chain of
' rules under StopOnFirstFailure, so only the first failing rule's message is reported for that
' property. Because most fields are value types, NotNull can never fail on them, and NotEmpty
' catches the default zero before GreaterThan runs.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Comissao
    ''' <summary>
    ''' Wrapper that carries a proposal's commission installment data under the single key info.
    ''' </summary>
    Public Class GravarPropostaRequest

        Public Property info As PropostaComissaoParcelamento

    End Class

    ''' <summary>
    ''' The DataAnnotations Required attributes and this FluentValidation validator are separate
    ''' checks.
    ''' </summary>
    <Validator(GetType(EstruturaComissaoParametrosRequestValidation))>
    Public Class ConsultarEstruturaComissaoRequest
        <Required>
        Public Property empresa As Int32
        <Required>
        Public Property obra As String
        <Required>
        Public Property codigoVendedor As Int32
        ''' <summary>
        ''' Marked obsolete, and the validator has no rule for it, so any value passes.
        ''' </summary>
        <ObsoleteAttribute>
        Public Property codigoHierarquia As Int32
        <Required>
        Public Property numeroComissao As Int32
        <Required>
        Public Property valorComissao As Double
        <Required>
        Public Property produtos As List(Of DadosProdutosComissao)
    End Class

    Public Class DadosProdutosComissao
        Public Property codigoProduto As Int32
        Public Property codigoPersonalizacao As Int32
    End Class

    Public Class EstruturaComissaoParametrosRequestValidation
        Inherits AbstractValidator(Of ConsultarEstruturaComissaoRequest)

        Sub New()

            ' For empresa = 0, NotEmpty fails first and reports the "em branco" message, while -3
            ' passes NotEmpty and reports the GreaterThan message.
            RuleFor(Function(x) x.empresa) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O código da empresa não pode estar vazio.") _
                .NotEmpty().WithMessage("O código da empresa não pode estar em branco.") _
                .GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            ' A null value gets the "vazio" message and "" or whitespace gets "em branco". A
            ' six-character code such as "123456" fails only Length.
            RuleFor(Function(x) x.obra) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O código da obra não pode estar vazio") _
                .NotEmpty().WithMessage("O código da obra não pode estar em branco") _
                .Length(1, 5).WithMessage("O código da obra deve estar entre 1 e 5 caracteres.")


            RuleFor(Function(x) x.codigoVendedor) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O código do vendedor não pode estar vazio.") _
                .NotEmpty().WithMessage("O código do vendedor não pode estar em branco.") _
                .GreaterThan(0).WithMessage("O código do vendedor deve ser maior que 0.")


            RuleFor(Function(x) x.numeroComissao) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O número da comissão não pode estar vazio.") _
                .NotEmpty().WithMessage("O número da comissão não pode estar em branco.") _
                .GreaterThan(0).WithMessage("O número da comissão deve ser maior que 0.")

            ' A value of 0.0 is the double default, so it fails NotEmpty, and -1.5 reaches
            ' GreaterThan.
            RuleFor(Function(x) x.valorComissao) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O valor da comissão não pode estar vazio.") _
                .NotEmpty().WithMessage("O valor da comissão não pode estar em branco.") _
                .GreaterThan(0.0).WithMessage("O valor da comissão deve ser maior que 0.")

            ' Runs the product validator on each list element. This validator adds no rule for the
            ' list itself.
            RuleFor(Function(x) x.produtos).SetCollectionValidator(New DadosProdutosComissaoRequestValidation)

        End Sub

    End Class

    Public Class DadosProdutosComissaoRequestValidation
        Inherits AbstractValidator(Of DadosProdutosComissao)

        Sub New()

            ' Rules run in declaration order, so personalization errors are listed before product
            ' errors for the same element.
            RuleFor(Function(x) x.codigoPersonalizacao) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O código da personalização não pode estar vazio.") _
                .NotEmpty().WithMessage("O código da personalização não pode estar em branco.") _
                .GreaterThan(0).WithMessage("O código da personalização deve ser maior que 0.")

            RuleFor(Function(x) x.codigoProduto) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O código do produto não pode estar vazio.") _
                .NotEmpty().WithMessage("O código do produto não pode estar em branco.") _
                .GreaterThan(0).WithMessage("O código do produto deve ser maior que 0.")

        End Sub

    End Class

    ''' <summary>
    ''' Uses snake_case property names and has no validator attached, so any values are accepted.
    ''' </summary>
    Public Class ConsultarEstruturaComissaoPropostaVendaRequest
        Public Property codigo_empresa As Int32
        Public Property codigo_obra As String
        Public Property codigo_vendedor As Int32
    End Class


    <Validator(GetType(AtualizarStatusComissaoRequestValidation))>
    Public Class AtualizarStatusComissaoRequest

        ''' <summary>
        ''' Int16 limits the company code to 32767, narrower than the Int32 empresa used above.
        ''' </summary>
        <Required>
        Public Property codigoEmpresa As Int16

        <Required>
        Public Property codigoObra As String

        <Required>
        Public Property numeroVenda As Int32

        <Required>
        Public Property codigoPessoa As Int32

        <Required>
        Public Property numeroComissao As Int32


        ''' <summary>
        ''' Nullable type with Required, so a missing or null status fails DataAnnotations
        ''' validation instead of silently defaulting to 0.
        ''' </summary>
        <Required>
        Public Property statusControleComissao As Int16?

        <Required>
        Public Property loginUsuario As String

    End Class

End Namespace
