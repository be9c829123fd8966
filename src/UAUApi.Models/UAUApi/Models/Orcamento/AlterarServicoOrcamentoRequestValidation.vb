' Validates a request to alter a budget service with rules that each sit in a When block evaluated
' per request; when codExternoIntegracao is supplied, the company, obra, budget number, item and
' service checks are all skipped, leaving only its 20-character limit, while usuario is checked in
' every case.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
    Public Class AlterarServicoOrcamentoRequestValidation
        Inherits AbstractValidator(Of AlterarServicoOrcamentoRequest)

        Public Sub New()

            [When](Function(c) Not IsNothing(c.empresa) And IsNothing(c.codExternoIntegracao),
            Sub()
                ' 0S fixes the comparison to Short, so a supplied company code must
                ' be 1 or more.
                RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa é inválido.")
            End Sub)

            ' This branch runs only when obra is Nothing, so NotEmpty fails whenever it runs,
            ' which makes obra required unless codExternoIntegracao is present.
            [When](Function(c) IsNothing(c.obra) And IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.obra).NotEmpty.WithMessage("O código da obra deve ser informado.")
            End Sub)

            [When](Function(c) Not IsNothing(c.obra) And IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            End Sub)

            ' A numOrcamento of 0 counts as empty, so NotEmpty rejects it whenever this branch
            ' runs.
            [When](Function(c) c.numOrcamento = 0 And IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.numOrcamento).NotEmpty.WithMessage("O numero do orçamento deve ser informado.")
            End Sub)

            [When](Function(c) IsNothing(c.item) And IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.item).NotEmpty.WithMessage("O código do item deve ser informado.")
            End Sub)

            [When](Function(c) IsNothing(c.servico) And IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.servico).NotEmpty.WithMessage("O código do serviço/item deve ser informado.")
            End Sub)

            [When](Function(c) Not IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
            End Sub)


            ' Runs only for Nothing or "", so the check fails whenever it runs and usuario is
            ' required whether or not an external code is given.
            [When](Function(c) String.IsNullOrEmpty(c.usuario),
            Sub()
                RuleFor(Function(c) c.usuario).NotEmpty.WithMessage("O usuário deve ser informado.")
            End Sub)

            ' A 9-character code such as "ABCDEFGHI" fails, while exactly 8 characters passes.
            [When](Function(c) Not IsNothing(c.usuario),
            Sub()
                RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
            End Sub)

        End Sub
    End Class

End Namespace
