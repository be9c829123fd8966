' Checks a batch request that deletes budgeted-service progress entries. It uses the same company,
' work and budget code rules as the recording request, and passes each entry in avancos to
' ServicosOrcadoParaExcluirValidator.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
    Public Class ExcluirAcompanhamentoServicoOrcadoEmLoteRequestValidation
        Inherits AbstractValidator(Of ExcluirAcompanhamentoServicoOrcadoEmLoteRequest)

        Public Sub New()
            RuleFor(Function(x) x.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            [When](Function(c) Not IsNothing(c.obra),
            Sub()
                RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            End Sub)

            ' A budget code of 0 or any negative value fails with the message below.
            RuleFor(Function(c) c.orcamento).GreaterThan(0).WithMessage("O código do orçamento deve ser maior que 0.")
            RuleForEach(Function(x) x.avancos).SetValidator(New ServicosOrcadoParaExcluirValidator())
        End Sub
    End Class
End Namespace
