' Checks a batch request that records progress on budgeted services. The company and budget codes
' must be positive. The work and user codes are length-capped only when present. Each service
' entry is passed to ListaServicosOrcadosValidator.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
    Public Class AcompanharServicoOrcadoEmLoteRequestValidation
        Inherits AbstractValidator(Of AcompanharServicoOrcadoEmLoteRequest)

        Public Sub New()
            RuleFor(Function(x) x.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            [When](Function(c) Not IsNothing(c.obra),
            Sub()
                RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.usuario_logado),
            Sub()
                RuleFor(Function(c) c.usuario_logado).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
            End Sub)

            RuleFor(Function(c) c.orcamento).GreaterThan(0).WithMessage("O código do orçamento deve ser maior que 0.")
            ' Every element of servicos goes through the per-service validator, so an empty list
            ' adds no failures here.
            RuleForEach(Function(x) x.servicos).SetValidator(New ListaServicosOrcadosValidator())
        End Sub
    End Class
End Namespace
