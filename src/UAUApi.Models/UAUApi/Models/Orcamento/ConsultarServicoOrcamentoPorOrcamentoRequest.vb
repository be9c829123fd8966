' Carries the keys of a budget-service lookup and checks them with FluentValidation rules
' registered in the validator's constructor. Each rule sits inside a When block and is evaluated
' only when that block's condition holds for the request.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
Public Class ConsultarServicoOrcamentoPorOrcamentoRequest

    Public Property empresa As Short
    Public Property obra As String
    Public Property numOrcamento As Integer
    Public Property tipoItem As Short

End Class

Public Class ConsultarServicoOrcamentoPorOrcamentoRequestValidation : Inherits AbstractValidator(Of ConsultarServicoOrcamentoPorOrcamentoRequest)

    Public Sub New()

        [When](Function(c) Not IsNothing(c.empresa),
            Sub()
                RuleFor(Function(c) c.empresa).GreaterThan(0s).WithMessage("O código da empresa é inválido.")
            End Sub)

        [When](Function(c) String.IsNullOrEmpty(c.obra),
            Sub()
                RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")

            End Sub)

        [When](Function(c) Not IsNothing(c.obra),
            Sub()
                RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")

            End Sub)

        ' The block runs only for 0, and NotEmpty fails on an Integer's default of 0, so any
        ' non-zero number passes, negatives included.
        [When](Function(c) c.numOrcamento = 0,
             Sub()
                 RuleFor(Function(c) c.numOrcamento).NotEmpty().WithMessage("O número do orçamento deve ser informado.")

             End Sub)

        [When](Function(c) Not IsNothing(c.tipoItem),
             Sub()
                ' The rule targets the whole request, so a failure is reported against the request
                ' rather than tipoItem; a value of 3, for example, is rejected.
                RuleFor(Function(c) c).Must(Function(x) x.tipoItem = 0 Or x.tipoItem = 1 Or x.tipoItem = 2).WithMessage("O tipo do item só poderá ser (0 - Atividade (Item), 1 - Serviço, 2 - Ambos).")

                 End Sub)
    End Sub


End Class

End Namespace
