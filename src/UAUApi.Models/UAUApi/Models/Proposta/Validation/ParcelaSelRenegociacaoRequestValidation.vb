' Declares FluentValidation rules for ParcelaSelRenegociacaoRequest. The rules are registered in
' the constructor, so every new validator instance carries all three. Validation reports a message
' for each failing property.
Imports FluentValidation
Imports FluentValidation.Validators
Imports FluentValidation.Results
Namespace UAUApi.Models.Proposta.Validation
    Public Class ParcelaSelRenegociacaoRequestValidation
        Inherits AbstractValidator(Of ParcelaSelRenegociacaoRequest)

        Public Sub New()
            ' Checks only the lower bound, so 0 fails and 1 passes.
            RuleFor(Function(c) c.NumParc).Cascade(CascadeMode.StopOnFirstFailure).
                GreaterThanOrEqualTo(1).WithMessage("O número da parcela [NumParc] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")

            RuleFor(Function(c) c.NumParcGer).Cascade(CascadeMode.StopOnFirstFailure).
                GreaterThanOrEqualTo(1).WithMessage("O número da parcela geral [NumParcGer] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")

            ' Rejects a Tipo with fewer than 1 or more than 3 characters, so "ABCD" fails and "AB"
            ' passes.
            RuleFor(Function(c) c.Tipo).Cascade(CascadeMode.StopOnFirstFailure).
                    Length(1, 3).WithMessage("O tipo da parcela [Tipo] deve possuir no máximo 3 caracteres.")

        End Sub

    End Class
End Namespace
