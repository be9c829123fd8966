' Validates a propostaSeguro: the insurance type must be 0 (MIP) or 1 (DIF), porTaxa must not be
' null, the value must be above zero, and the CAP must be non-blank with at most 30 characters.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
Public Class PropostaSeguroRequestValidation
    Inherits AbstractValidator(Of propostaSeguro)

    Sub New()

        ' Any type other than 0 or 1, such as 2, fails the Must check with the MIP/DIF message.
        RuleFor(Function(x) x.tipoSeguro).Cascade(CascadeMode.Stop).NotNull().WithMessage("O tipo do seguro da proposta não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O tipo de seguro da proposta deve ser: 0 - MIP, 1 - DIF")
        ' porTaxa is only checked for presence, and no range applies to it.
        RuleFor(Function(x) x.porTaxa).Cascade(CascadeMode.Stop).NotNull().WithMessage("O tipo da taxa do seguro não pode estar vazio.")
        RuleFor(Function(x) x.valor).Cascade(CascadeMode.Stop).NotNull().WithMessage("O valor do seguro da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O valor do seguro da proposta deve ser maior que 0.")
        RuleFor(Function(x) x.cap).Cascade(CascadeMode.Stop).NotNull().WithMessage("O CAP do seguro não pode estar vazio.").NotEmpty().WithMessage("O CAP do seguro não pode estar em branco.").MaximumLength(30).WithMessage("O código do CAP do seguro deve possuir no máximo 30 caracteres.")

    End Sub

End Class
End Namespace
