' Checks an insurance entry with FluentValidation using four independent field rules. Each rule is
' set to StopOnFirstFailure, so a field reports at most one message, while the other fields are
' still checked.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
    Public Class DadosSeguroRequestValidation
        Inherits AbstractValidator(Of DadosSeguroRequest)

        ''' <summary>
        ''' The rules are added in the constructor, so every instance of this validator holds all
        ''' four, and their messages come back in this order.
        ''' </summary>
        Public Sub New()
            ' Both byte fields accept only 0 or 1.
            RuleFor(Function(i) i.TipoSeguro).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CByte(0), CByte(1)).WithMessage("O tipo de seguro deve ser 0 - MIP ou 1 - DFI.")
            RuleFor(Function(i) i.TipoCalculo).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CByte(0), CByte(1)).WithMessage("O tipo de cáculo deve ser 0 - Taxa ou 1 - Valor.")
            ' The amount must be strictly above zero; GreaterThan(0D) rejects negatives that
            ' NotEmpty lets through.
            RuleFor(Function(i) i.ValorCalculo).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O valor do seguro não pode ser vazio.").NotNull().WithMessage("O valor do seguro não pode ser nulo.").GreaterThan(0D).WithMessage("O valor do seguro deve ser maior que zero.")
            ' Cap gets no range or format check, so any non-empty value passes.
            RuleFor(Function(i) i.Cap).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O CAP do seguro não pode ser vazio.").NotNull().WithMessage("O CAP do seguro não pode ser nulo.")
        End Sub

    End Class
End Namespace
