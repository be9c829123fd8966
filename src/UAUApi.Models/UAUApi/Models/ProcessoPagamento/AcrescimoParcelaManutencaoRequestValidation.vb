' Validates one acréscimo entry of a parcel-maintenance request.
' ManutencaoParcelasProcessoValidation applies it to each element of
' listaValoresAcrescimoNovasParcelas.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class AcrescimoParcelaManutencaoRequestValidation
    Inherits AbstractValidator(Of AcrescimoParcelaManutencaoRequest)
    Sub New()
        ' NotNull is used here rather than NotEmpty, so an acréscimo of 0 passes while -1 fails.
        ' StopOnFirstFailure means a missing value reports only the null message.
        RuleFor(Function(x) x.valorAcrescimo).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O valor de acréscimo da parcela não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O valor de acréscimo deve ser numérico e maior ou igual a 0.")
        RuleFor(Function(x) x.sequenciaParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("A sequência da parcela referente ao acréscimo não pode estar vazio.").GreaterThanOrEqualTo(1).WithMessage("A sequência da parcela referente ao acréscimo deve ser numérico e maior que 0.")
    End Sub
End Class
End Namespace
