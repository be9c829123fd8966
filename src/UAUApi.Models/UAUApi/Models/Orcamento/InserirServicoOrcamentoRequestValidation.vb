' Validates a request to insert a service into a budget using FluentValidation. The constructor
' registers every rule once, and each rule is wrapped in a When condition so it runs only for
' requests that match it. Presence rules on obra, item and servico run only when the field is
' Nothing, and length limits run only when a value is present.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
Public Class InserirServicoOrcamentoRequestValidation
    Inherits AbstractValidator(Of InserirServicoOrcamentoRequest)

    Public Sub New()
        ' empresa is optional, but when it is supplied it must be above zero (0S is a Short
        ' literal).
        [When](Function(c) Not IsNothing(c.empresa),
             Function() RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa é inválido."))

        [When](Function(c) IsNothing(c.obra),
             Function() RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado."))

        [When](Function(c) Not IsNothing(c.obra),
             Function() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))

        ' Because of the numOrcamento = 0 guard, NotEmpty always fails here and reports the
        ' missing budget number.
        [When](Function(c) c.numOrcamento = 0,
             Function() RuleFor(Function(c) c.numOrcamento).NotEmpty().WithMessage("O numero do orçamento deve ser informado."))

        [When](Function(c) IsNothing(c.item),
             Function() RuleFor(Function(c) c.item).NotEmpty().WithMessage("O código do item deve ser informado."))

        [When](Function(c) IsNothing(c.servico),
             Function() RuleFor(Function(c) c.servico).NotEmpty().WithMessage("O código do serviço/item deve ser informado."))

        [When](Function(c) Not IsNothing(c.codExternoIntegracao),
             Function() RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres."))

        ' The IsNullOrEmpty guard means both Nothing and "" report a missing user.
        [When](Function(c) String.IsNullOrEmpty(c.usuario),
             Function() RuleFor(Function(c) c.usuario).NotEmpty().WithMessage("O usuário deve ser informado."))

        [When](Function(c) Not IsNothing(c.usuario),
             Function() RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres."))

        ' This rule targets the whole request, so with no description, servico "-1" (inserting an
        ' item) always fails.
        [When](Function(c) IsNothing(c.descricaoServico), Function() RuleFor(Function(c) c).Must(Function(x) x.servico <> "-1").WithMessage("A descrição deve ser informada quando estiver inserindo um item (servico = -1)."))
        ' With a description present, servico "-1" needs non-blank text after Trim; for example, "
        ' " trims to "" and fails. Any other servico value passes this rule.
        [When](Function(c) Not IsNothing(c.descricaoServico), Function() RuleFor(Function(c) c).Must(Function(x) x.servico <> "-1" Or (x.servico = "-1" And Trim(x.descricaoServico) <> "")).WithMessage("A descrição deve ser informada quando estiver inserindo um item (servico = -1)."))

        [When](Function(c) Not IsNothing(c.descricaoServico), Function() RuleFor(Function(c) c.descricaoServico).MaximumLength(255).WithMessage("A descrição do item deve ter no máximo 255 caracteres."))

    End Sub

End Class
End Namespace
