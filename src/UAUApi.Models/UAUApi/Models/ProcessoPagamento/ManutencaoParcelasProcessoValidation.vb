' Validates a request to rework the parcels of a payment process. It checks the header
' identifiers, the parcels being replaced, and how the new parcels are generated (first due date,
' count, interval). Two optional lists, acréscimo values and due dates for the new parcels, are
' checked only when supplied, and each of their elements goes through its own validator.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class ManutencaoParcelasProcessoValidation
    Inherits AbstractValidator(Of ManutencaoParcelasProcessoRequest)
    Sub New()
        RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa do processo de pagamento não pode estar vazio.").InclusiveBetween(1, Int16.MaxValue).WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Int16.MaxValue)
        RuleFor(Function(x) x.codigoObra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra não pode estar vazio.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
        ' NotEmpty rejects 0, so a zero process number fails with the "não pode estar vazio"
        ' message and never reaches Must.
        RuleFor(Function(x) x.numeroProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número do processo não pode estar vazio.").Must(Function(c) c >= 1 And c <= Int32.MaxValue).WithMessage("O número do processo de pagamento deve estar no intervalo entre 1 e " & Int32.MaxValue)
        ' Only checks that the list has items. The parcels inside are not validated element by
        ' element here.
        RuleFor(Function(x) x.listaParcelasManutencao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("As parcelas para manutenção não foram informadas.")
        ' If the property is a DateTime, NotEmpty also treats its default value as empty, so an
        ' unset date fails here with "obrigatória".
        RuleFor(Function(x) x.dataVencimento).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de vencimento é obrigatória.").NotNull().WithMessage("A data de vencimento não pode ser nula.")
        RuleFor(Function(x) x.qtdeParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A quantidade de parcelas deve ser preenchida.").InclusiveBetween(1, 999).WithMessage("A quantidade de parcelas informada deve estar entre 1 e 999")
        RuleFor(Function(x) x.intervaloParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O intervalo das parcelas deve ser preenchido.").InclusiveBetween(0, 999).WithMessage("O intervalo informado para as parcelas deve estar entre 0 e 999")

        ' A null list skips this block. An empty list fails with the "não possui valores" message.
        ' Otherwise each element is run through AcrescimoParcelaManutencaoRequestValidation, so an
        ' element with sequenciaParcela 0 adds that validator's message.
        Me.When(Function(x) Not IsNothing(x.listaValoresAcrescimoNovasParcelas), Function() RuleFor(Function(c) c.listaValoresAcrescimoNovasParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O acréscimo foi definido, mas não possui valores preenchidos.").When(Function(z) Not IsNothing(z.listaValoresAcrescimoNovasParcelas), ApplyConditionTo.AllValidators).SetCollectionValidator(New AcrescimoParcelaManutencaoRequestValidation()))

        ' Uses the same optional-list pattern for per-parcel due dates, with each element checked
        ' by DataVencimentoParcelaManutencaoRequestValidation.
        Me.When(Function(x) Not IsNothing(x.listaDataVencimentoNovasParcelas), Function() RuleFor(Function(c) c.listaDataVencimentoNovasParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A lista de data de vencimento foi definida, mas não possui valores preenchidos.").When(Function(z) Not IsNothing(z.listaDataVencimentoNovasParcelas), ApplyConditionTo.AllValidators).SetCollectionValidator(New DataVencimentoParcelaManutencaoRequestValidation()))

    End Sub
End Class
End Namespace
