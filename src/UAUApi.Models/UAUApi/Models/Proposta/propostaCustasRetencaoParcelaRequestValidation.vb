' Checks each retention instalment, PropostaCustasRetencaoParc. The instalment number and value
' must be positive, the CAP code must be non-blank with at most 30 characters, the due date must
' be non-empty, and the two flags for charging the administrative fee and CPMF must be 0 or 1.
' Each property stops at its first failing check.
Imports FluentValidation
Imports UAUApi.Models.Proposta


Namespace UAUApi.Models.Proposta
Public Class PropostaCustasRetencaoParcelaRequestValidation
    Inherits AbstractValidator(Of PropostaCustasRetencaoParc)

    Sub New()
        RuleFor(Function(x) x.NumParcela).Cascade(CascadeMode.Stop).NotNull().WithMessage("O número da parcela de retenção não pode estar vazio.").GreaterThan(0).WithMessage("O número da parcela de retenção deve ser maior que 0.")
        RuleFor(Function(x) x.codigoCap).Cascade(CascadeMode.Stop).NotNull().WithMessage("O código do CAP de repasse não pode estar vazio.").NotEmpty().WithMessage("O código do CAP de repasse não pode estar em branco.").MaximumLength(30).WithMessage("O código do CAP de repasse deve possuir no máximo 30 caracteres.")
        RuleFor(Function(x) x.dataVencimento).Cascade(CascadeMode.Stop).NotNull().WithMessage("A data de vencimento das parcelas de retenção não podem estar vazia.").NotEmpty().WithMessage("A data de vencimento das parcelas de retenção não podem estar em branco.")
        ' An instalment value must be strictly positive, unlike the proposal-level retention in
        ' PropostaCustasRetencaoRequestValidation, which accepts zero.
        RuleFor(Function(x) x.valorRetencao).Cascade(CascadeMode.Stop).NotNull().WithMessage("O valor das parcelas de retenção não podem estar vazio.").GreaterThan(0).WithMessage("O valor das parcelas de retenção devem ser maior que 0.")
        ' The flag lambdas accept only 0 and 1. For example, 2 fails with the Não/Sim message,
        ' while null fails earlier at NotNull.
        RuleFor(Function(x) x.cobrarTaxaAdm).Cascade(CascadeMode.Stop).NotNull().WithMessage("A opção de cobrar taxa Adm. não pode estar vazia.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção de cobrar taxa Adm. deve ser: 0 - Não, 1 - Sim")
        RuleFor(Function(x) x.CobrarCPMF).Cascade(CascadeMode.Stop).NotNull().WithMessage("A opção de cobrar CPMF não pode estar vazia.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção de cobrar CPMF deve ser: 0 - Não, 1 - Sim")
    End Sub

End Class
End Namespace
