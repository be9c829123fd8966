' Caps the length of each text field in one budgeted-service entry, and the batch recording
' request applies it to every item in its servicos list. Each limit sits inside a When guard, so a
' field left as Nothing produces no failure. Only length is checked, so any content within the
' limit is accepted.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
    Public Class ListaServicosOrcadosValidator
        Inherits AbstractValidator(Of ListaServicosOrcados)

        Public Sub New()
            [When](Function(c) Not IsNothing(c.servico),
            Sub()
                RuleFor(Function(c) c.servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.item),
            Sub()
                RuleFor(Function(c) c.item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.periodo),
            Sub()
                RuleFor(Function(c) c.periodo).MaximumLength(10).WithMessage("O período deve ter no máximo 10 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.sequencia),
            Sub()
                ' sequencia and codExternoIntegracao share the same 20-character limit.
                RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.codExternoIntegracao),
            Sub()
                RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
            End Sub)
            ' etapa is skipped when it is Nothing or empty; a 200-character value passes and a
            ' 201-character value fails.
            [When](Function(x) Not String.IsNullOrEmpty(x.etapa),
            Sub()
                RuleFor(Function(x) x.etapa).MaximumLength(200).WithMessage("A etapa deve ter no máximo 200 caracteres.")
            End Sub)
            [When](Function(c) Not IsNothing(c.mes),
            Sub()
                RuleFor(Function(c) c.mes).MaximumLength(10).WithMessage("O mês deve ter no máximo 10 caracteres.")
            End Sub)
            ' observacao uses the same empty-or-Nothing guard as etapa, with a 200-character
            ' limit.
            [When](Function(x) Not String.IsNullOrEmpty(x.observacao),
            Sub()
                RuleFor(Function(x) x.observacao).MaximumLength(200).WithMessage("As observações devem ter no máximo 200 caracteres.")
            End Sub)
            ' The description allows the longest value of any field here, up to 255 characters;
            ' 256 characters fail with the message below.
            [When](Function(c) Not IsNothing(c.descricaoServico),
            Sub()
                RuleFor(Function(c) c.descricaoServico).MaximumLength(255).WithMessage("A descrição do serviço deve ter no máximo 255 caracteres.")
            End Sub)
        End Sub
    End Class
End Namespace
