' Checks a renegotiation request with FluentValidation: the constructor registers rules on
' NumProposta and TermoReserva, and each rule that fails adds its own message to the result.
Imports FluentValidation
Imports FluentValidation.Validators
Imports FluentValidation.Results
Namespace UAUApi.Models.Proposta.Validation
    Public Class RenegociarPropostaRequestValidation
        Inherits AbstractValidator(Of RenegociarPropostaRequest)

        Public Sub New()
            RuleFor(Function(x) x.NumProposta).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotEmpty().WithMessage("O número da proposta é obrigatório.")

            ' This is a separate rule from the one above, so a zero NumProposta fails both and
            ' reports both messages.
            RuleFor(Function(x) x.NumProposta).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número da proposta não pode estar vazio.").
                GreaterThan(0).WithMessage("O número da proposta deve ser maior que 0.")

            RuleFor(Function(x) x.TermoReserva).
                Cascade(CascadeMode.StopOnFirstFailure).
                Must(Function(value)
                         If value.HasValue Then
                             ' Both ends of the range are accepted, so 0 and 1 pass, while 2 or -1
                             ' fail with the single message below.
                             Return value >= 0 AndAlso value <= 1
                         Else
                             ' A missing TermoReserva is accepted, so the field is optional and
                             ' only checked when supplied.
                             Return True
                         End If
                     End Function).WithMessage("O termo de reserva deve ser preenchido com 0 ou 1.")
        End Sub
    End Class
End Namespace
