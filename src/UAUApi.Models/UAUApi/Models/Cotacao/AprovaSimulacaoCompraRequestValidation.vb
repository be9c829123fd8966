' Checks a request to approve a purchase simulation, using FluentValidation rules that are all set
' up in the constructor. The company, simulation and quotation numbers must be present and
' positive, the service-quotation approval type must be 0 to 2, and three optional text fields
' have length limits. Each rule gives its own Portuguese error message.
Imports FluentValidation
Imports UAUApi.Models.Cotacao


Namespace UAUApi.Models.Cotacao
    Public Class AprovaSimulacaoCompraRequestValidation : Inherits AbstractValidator(Of AprovaSimulacaoCompraRequest)

        Public Sub New()
            ' A null company code reports only the empty message, because the cascade mode stops
            ' before GreaterThan runs; 0 reports only the second message, and 1 passes.
            RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da empresa não pode estar vazio.").GreaterThan(CShort(0)).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0")
            ' The upper bound is Integer.MaxValue, so this just means "at least 1". The message
            ' shows the number itself: "entre 1 e 2147483647".
            RuleFor(Function(x) x.numeroSimulacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da simulação não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número da simulação deve estar no intervalo entre 1 e " & Integer.MaxValue)
            ' This follows the simulation number's pattern: null stops at NotNull, while 0 or any
            ' negative value fails the range check.
            RuleFor(Function(x) x.numeroCotacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da cotação não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número da cotação deve estar no intervalo entre 1 e " & Integer.MaxValue)
            ' Only 0, 1 and 2 are accepted, and the message lists what each value means.
            RuleFor(Function(x) x.tipoAprovacaoCotacaoServico).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0, 2).WithMessage("A informação do tipo de aprovação da cotação de serviço só aceita os valores: 0 - Aprovar e enviar para a confirmação por obra, 1  - Confirmar e enviar para o fechamento de compra (Quando a empresa ou obra está configurada para confirmação por obra de forma automática) ou 2 - Aprovar para utilização em contrato de serviço.")

            ' Department and position allow up to 5 characters; the justification note allows up
            ' to 250.
            RuleFor(Function(x) x.departamento).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O código do departamento deve ter no máximo 5 caracteres.").Unless(Function(x) IsNothing(x))
            ' Here, on the department rule and on the note rule, Unless tests the request object
            ' x, not the field, so the length check is skipped only when the whole request is
            ' Nothing.
            RuleFor(Function(x) x.cargo).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O código do cargo deve ter no máximo 5 caracteres.").Unless(Function(x) IsNothing(x))
            ' MaximumLength is inclusive: a 250-character note passes, and 251 characters fail.
            RuleFor(Function(x) x.Observacaojustificativa).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(250).WithMessage("A observação da justificativa deve ter no máximo 250 caracteres.").Unless(Function(x) IsNothing(x))
        End Sub
    End Class
End Namespace
