' Validates an AprovacaoConfirmacaoSimulacaoRequest with FluentValidation, registering every rule
' once in the constructor so that each validation call runs them against the request. Each field
' gets a pair of conditional blocks: a null check that reports the field as missing, and a format
' check that runs only when a value is present. Because the two conditions are opposites, a null
' field produces only its missing-value message, and a field that has a value is never reported as
' missing.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
Public Class AprovacaoConfirmacaoSimulacaoRequestValidation
    Inherits AbstractValidator(Of AprovacaoConfirmacaoSimulacaoRequest)
    ''' <summary>
    ''' Rules are only declared here. Each When wraps its RuleFor, so the rule is skipped unless the
    ''' predicate holds for the request being validated.
    ''' </summary>
    Public Sub New()


        ' atributo codigoempresa
        [When](Function(c) IsNothing(c.codigoEmpresa), Sub()
                                                         ' NotEmpty fails on Nothing, so inside this
                                                         ' null-only block it always fails and reports the
                                                         ' company code as missing.
                                                         RuleFor(Function(c) c.codigoEmpresa) _
                                                                 .NotEmpty _
                                                                 .WithMessage("O código da empresa deve ser informado.")
                                                     End Sub)

        ' atributo codigoObra
        [When](Function(c) IsNothing(c.codigoObra), Sub()
                                                      RuleFor(Function(c) c.codigoObra) _
                                                             .NotEmpty _
                                                             .WithMessage("O código da obra deve ser informado.")
                                                  End Sub)

        ' atributo numero da simulacao
        [When](Function(c) IsNothing(c.numeroSimulacao), Sub()
                                                           RuleFor(Function(c) c.numeroSimulacao) _
                                                                   .NotEmpty _
                                                                   .WithMessage("O número da simulação da cotação deve ser informado.")
                                                       End Sub)

        ' atributo numero da cotacao
        [When](Function(c) IsNothing(c.numeroCotacao), Sub()
                                                         RuleFor(Function(c) c.numeroCotacao) _
                                                                 .NotEmpty _
                                                                 .WithMessage("O número da cotação deve ser informado.")
                                                     End Sub)

        ' atributo codigoempresa formato
        [When](Function(c) Not IsNothing(c.codigoEmpresa), Sub()
                                                             ' The zero is converted with CShort so the
                                                             ' comparison value matches the Short type that
                                                             ' GreaterThan expects for this property; for
                                                             ' example, 0 or -3 fail with this message while 1
                                                             ' passes.
                                                             RuleFor(Function(c) c.codigoEmpresa) _
                                                                     .GreaterThan(CShort(0)) _
                                                                     .WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                         End Sub)

        ' atributo numero da simulacao formato
        [When](Function(c) Not IsNothing(c.numeroSimulacao), Sub()
                                                               ' This runs only for a present value, so a
                                                               ' simulation number of 0 gets this message rather
                                                               ' than the missing-value one.
                                                               RuleFor(Function(c) c.numeroSimulacao) _
                                                                       .GreaterThan(0) _
                                                                       .WithMessage("O número da simulação da cotação deve ser numérico e maior que zero.")
                                                           End Sub)

        ' atributo numero da cotacao formato
        [When](Function(c) Not IsNothing(c.numeroCotacao), Sub()
                                                             RuleFor(Function(c) c.numeroCotacao) _
                                                                     .GreaterThan(0) _
                                                                     .WithMessage("O número da cotação deve ser numérico e maior que zero.")
                                                         End Sub)

        [When](Function(c) Not IsNothing(c.codigoObra), Sub()
                                                          ' The length limit and the empty check below are
                                                          ' separate rules under the same condition, and both
                                                          ' run: "ABCDEF" fails only this one, while "" has
                                                          ' length 0 and fails only the next.
                                                          RuleFor(Function(c) c.codigoObra) _
                                                              .MaximumLength(5) _
                                                              .WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                      End Sub)

        ' requer digitação do codigoobra
        [When](Function(c) Not IsNothing(c.codigoObra), Sub()
                                                          ' The null-only NotEmpty rule above never sees an
                                                          ' empty string, so without this rule an empty
                                                          ' codigoObra would pass validation.
                                                          RuleFor(Function(c) c.codigoObra) _
                                                              .NotEqual("") _
                                                              .WithMessage("O código da obra não pode ser vazio.")
                                                      End Sub)

    End Sub
End Class
End Namespace
