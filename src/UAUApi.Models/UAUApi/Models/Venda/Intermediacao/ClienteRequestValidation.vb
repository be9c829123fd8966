Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
''' <summary>
''' The rules on PercentualTitular, Principal and EmiteBoleto run only when TipoCliente is 0. For 1
''' and 2 those fields are not checked.
''' </summary>
Public Class ClienteRequestValidation
    Inherits AbstractValidator(Of ClienteRequest)

    ''' <summary>
    ''' StopOnFirstFailure ends each rule chain at its first failed check, so one property returns
    ''' at most one message.
    ''' </summary>
    Public Sub New()
        ' Validação do código do cliente
        RuleFor(Function(c) c.Codigo).
        Cascade(CascadeMode.StopOnFirstFailure).
        NotEmpty().WithMessage("O código do cliente não pode estar vazio.").
        NotNull().WithMessage("O código do cliente não pode ser nulo.").
        GreaterThan(0).WithMessage("O código do cliente deve ser maior que zero.")

        ' Tipos de clientes possíveis. 0-Titular, 1-Não Titular, 2-Avalista
        RuleFor(Function(c) c.TipoCliente).
        Cascade(CascadeMode.StopOnFirstFailure).
        InclusiveBetween(CByte(0), CByte(2)).WithMessage("O tipo de cliente deve ser 0 - Titular, 1 - Não titular ou 2 - Avalista.")

        ' Validações específicas para clientes do tipo 0 - Titular
        RuleFor(Function(c) c.PercentualTitular).
        Cascade(CascadeMode.StopOnFirstFailure).
        Must(Function(c) c > 0 AndAlso c <= 100).
        When(Function(c) c.TipoCliente = 0).
        WithMessage("O percentual do titular deve ser entre 1% e 100%.")

        ' Para clientes do tipo 0 - Titular também deve ser informado se emite boleto ou se é o cliente principal
        RuleFor(Function(c) c.Principal).
        Cascade(CascadeMode.StopOnFirstFailure).
        Must(Function(c) c.HasValue AndAlso c.HasValue).
        When(Function(c) c.TipoCliente = 0).
        WithMessage("Para cliente do tipo 0 - Titular deve ser informado se é o cliente principal ou não.")

        ' Only presence is required: Nothing fails for a Titular, while False passes.
        RuleFor(Function(c) c.EmiteBoleto).
        Cascade(CascadeMode.StopOnFirstFailure).
        Must(Function(c) c.HasValue AndAlso c.HasValue).
        When(Function(c) c.TipoCliente = 0).
        WithMessage("Para cliente do tipo 0 - Titular deve ser informado se emite boleto ou não.")

    End Sub
End Class
End Namespace
