' Checks an AcompanharServicoContratoRequest with FluentValidation. Each text field that the
' request carries must fit a maximum length. When orcamento is set, the whole request is also
' checked so that orcamento and itemOrcamento agree. All rules are registered in the constructor,
' and each failure reports its own Portuguese message.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
  Public Class AcompanharServicoContratoRequestValidation
    Inherits AbstractValidator(Of AcompanharServicoContratoRequest)

    Public Sub New()
      ' Each length rule sits inside a When guard, so a field left as Nothing is never checked and
      ' stays optional; for example, obra "12345" passes and "123456" fails.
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
             Return Not IsNothing(c.mes_pl)
           End Function,
           Sub()
             RuleFor(Function(c) c.mes_pl).MaximumLength(10).WithMessage("O mês deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.data_inicio)
           End Function,
           Sub()
             RuleFor(Function(c) c.data_inicio).MaximumLength(10).WithMessage("A data de início deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.data_fim)
           End Function,
           Sub()
             RuleFor(Function(c) c.data_fim).MaximumLength(10).WithMessage("A data de término deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.sequencia)
           End Function,
           Sub()
             RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.servico)
           End Function,
           Sub()
             RuleFor(Function(c) c.servico).MaximumLength(10).WithMessage("O código de serviço deve ter no máximo 10 caracteres.")
           End Sub)

      [When](Function(c)
             Return Not IsNothing(c.orcamento)
           End Function,
           Sub()
             ' Runs on the whole request because it compares two fields: orcamento 3 with
             ' itemOrcamento "A" passes and orcamento 0 with "" passes, but orcamento 3 with "",
             ' orcamento 0 with "A", or any negative orcamento fails; VB string comparison treats
             ' a Nothing itemOrcamento as equal to "".
             RuleFor(Function(c) c).Must(Function(x)
                                          Return (x.orcamento > 0 And x.itemOrcamento <> "") Or (x.orcamento = 0 And x.itemOrcamento = "")
                                        End Function).WithMessage("O item do serviço do orçamento deve ser preenchido.")


           End Sub)

    End Sub

  End Class
End Namespace
