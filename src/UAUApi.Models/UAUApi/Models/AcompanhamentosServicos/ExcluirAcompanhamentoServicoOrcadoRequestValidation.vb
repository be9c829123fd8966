' Checks an ExcluirAcompanhamentoServicoOrcadoRequest with FluentValidation by capping the length
' of each text field the request carries. Every rule is registered in the constructor and applies
' only when its field is not Nothing, so a request with all of these fields left empty passes.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
  Public Class ExcluirAcompanhamentoServicoOrcadoRequestValidation
    Inherits AbstractValidator(Of ExcluirAcompanhamentoServicoOrcadoRequest)

    Public Sub New()

      ' A missing field is skipped, while a supplied one fails with its message when it is over
      ' the limit; for example, an obra of 6 characters fails.
      [When](Function(c)
             Return Not IsNothing(c.obra)
           End Function,
          Sub()
            RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
          End Sub)

      [When](Function(c)
             Return Not IsNothing(c.servico)
           End Function,
           Sub()
             RuleFor(Function(c) c.servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.item)
           End Function,
           Sub()
             RuleFor(Function(c) c.item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.periodo)
           End Function,
           Sub()
             RuleFor(Function(c) c.periodo).MaximumLength(10).WithMessage("O período deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.sequencia)
           End Function,
           Sub()
             RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")
           End Sub)

      ' codExternoIntegracao gets the same 20-character limit as sequencia.
      [When](Function(c)
             Return Not IsNothing(c.codExternoIntegracao)
           End Function,
           Sub()
             RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
           End Sub)

    End Sub

  End Class
End Namespace
