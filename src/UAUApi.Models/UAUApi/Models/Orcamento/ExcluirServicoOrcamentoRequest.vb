' Carries the identification of a budget service to delete and validates it. The service can be
' identified in two ways. When codExternoIntegracao is Nothing, the company, work, budget number,
' item and service rules apply. Once it is set, those rules are skipped and only its 20-character
' limit is checked. The user rules apply in both cases.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
Public Class ExcluirServicoOrcamentoRequest

    Public empresa As Short
    Public obra As String
    Public codExternoIntegracao As String
    Public numOrcamento As Integer
    Public item As String
    Public servico As String
    Public usuario As String

End Class

Public Class ExcluirServicoOrcamentoRequestValidation : Inherits AbstractValidator(Of ExcluirServicoOrcamentoRequest)

    Public Sub New()

        ' Every key-field condition also requires codExternoIntegracao to be Nothing, so an empty
        ' string still counts as set and skips these checks.
        [When](Function(c) Not IsNothing(c.empresa) And IsNothing(c.codExternoIntegracao),
             Sub()
                RuleFor(Function(c) c.empresa).GreaterThan(0s).WithMessage("O código da empresa é inválido.")

                 End Sub)

        [When](Function(c) String.IsNullOrEmpty(c.obra) And IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")

             End Sub)

        [When](Function(c) Not IsNothing(c.obra) And IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")

             End Sub)

        ' As in the lookup request, only 0 reaches NotEmpty, so any other number passes.
        [When](Function(c) c.numOrcamento = 0 And IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.numOrcamento).NotEmpty().WithMessage("O numero do orçamento deve ser informado.")

             End Sub)

        [When](Function(c) String.IsNullOrEmpty(c.item) And IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.item).NotEmpty().WithMessage("O código do item deve ser informado.")

             End Sub)

        [When](Function(c) String.IsNullOrEmpty(c.servico) And IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.servico).NotEmpty().WithMessage("O código do serviço/item deve ser informado.")

             End Sub)

        ' Only length is checked here, so a set code of 1 to 20 characters, or even an empty one,
        ' satisfies it.
        [When](Function(c) Not IsNothing(c.codExternoIntegracao),
             Sub()
                 RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")

             End Sub)

        ' The user is required and limited to 8 characters whichever identification is used; a
        ' 9-character value fails the next rule.
        [When](Function(c) String.IsNullOrEmpty(c.usuario),
             Sub()
                 RuleFor(Function(c) c.usuario).NotEmpty.WithMessage("O usuário da exclusão deve ser informado.")

             End Sub)


        [When](Function(c) Not IsNothing(c.usuario),
             Sub()
                 RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")

             End Sub)
    End Sub

End Class
End Namespace
