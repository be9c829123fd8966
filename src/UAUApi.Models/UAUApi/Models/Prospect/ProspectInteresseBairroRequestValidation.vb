' Validates a ProspectInteresseBairro. The city number is required and must be positive, and the
' neighbourhood number must be positive. Nothing here ties the neighbourhood to the city.
Imports FluentValidation
Imports UAUApi.Models.Prospect

Namespace UAUApi.Models.Prospect
Public Class ProspectInteresseBairroRequestValidation : Inherits AbstractValidator(Of Global.UAUApi.Models.Prospect.ProspectInteresseBairro)
    Public Sub New()
        ' On a numeric property, NotEmpty already fails for 0. Because of StopOnFirstFailure, a 0
        ' reports only the "vazio" message.
        Me.RuleFor(Function(x) x.numeroCidade).
              Cascade(CascadeMode.StopOnFirstFailure).
              NotEmpty().WithMessage("O número da cidade não pode estar vazio.").
              NotNull().WithMessage("O número da cidade não pode estar em branco.").
              GreaterThan(0).WithMessage("O número da cidade deve ser maior que zero.")

        ' This rule has no cascade or emptiness check, so 0 fails only GreaterThan.
        Me.RuleFor(Function(x) x.numeroBairro).
            GreaterThan(0).WithMessage("O número do bairro deve ser maior que zero.")

    End Sub
End Class
End Namespace
