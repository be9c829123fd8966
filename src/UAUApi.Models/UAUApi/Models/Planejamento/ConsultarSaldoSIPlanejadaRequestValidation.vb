' Validates a ConsultarSaldoSIPlanejadaRequest with rules built once in the constructor: Empresa
' and Obra get rules chosen by whether they are null, and Produto and Contrato must be positive
' unless they equal -3.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    Public Class ConsultarSaldoSIPlanejadaRequestValidation
        Inherits AbstractValidator(Of ConsultarSaldoSIPlanejadaRequest)

        Public Sub New()
            ' The null and non-null conditions exclude each other, so a missing Empresa reports
            ' only the required message, while a present value gets only the range check (0
            ' fails).
            [When](Function(c) IsNothing(c.Empresa),
            Sub() RuleFor(Function(c) c.Empresa).NotEmpty().
            WithMessage("O código da empresa deve ser informado."))

            [When](Function(c) Not IsNothing(c.Empresa),
            Sub() RuleFor(Function(c) c.Empresa).GreaterThan(0).
                WithMessage("O código da empresa é inválido."))

            [When](Function(c) IsNothing(c.Obra),
            Sub() RuleFor(Function(c) c.Obra).NotEmpty().
            WithMessage("O código da obra deve ser informado."))

            [When](Function(c) Not IsNothing(c.Obra),
            Sub() RuleFor(Function(c) c.Obra).MaximumLength(5).
            WithMessage("O código da obra deve ter no máximo 5 caracteres."))

            ' Unless covers the whole chain, so -3 skips the check; 5 passes, 0 fails.
            RuleFor(Function(x) x.Produto).Cascade(CascadeMode.StopOnFirstFailure).
                Must(Function(c) c > 0).
                Unless(Function(y) y.Produto = -3).
                WithMessage("O código do produto deve ser informado.")

            ' Same -3 exemption as Produto.
            RuleFor(Function(x) x.Contrato).Cascade(CascadeMode.StopOnFirstFailure).
                Must(Function(c) c > 0).
                Unless(Function(y) y.Contrato = -3).
                WithMessage("O código do contrato deve ser informado.")
        End Sub
    End Class
End Namespace
