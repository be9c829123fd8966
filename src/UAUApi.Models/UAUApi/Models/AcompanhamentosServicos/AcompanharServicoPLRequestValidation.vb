' Checks an AcompanharServicoPLRequest against per-field length limits using FluentValidation. The
' constructor registers every rule once, and FluentValidation applies them whenever this validator
' validates a request, adding one Portuguese message for each field that fails. Each rule is
' wrapped in a When block, so a field left as Nothing is skipped and only values that were
' actually supplied are measured.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos

    Public Class AcompanharServicoPLRequestValidation
        Inherits AbstractValidator(Of AcompanharServicoPLRequest)

        Sub New()

            ' obra is capped at 5 characters, so "12345" passes and "123456" fails with the
            ' message below. An empty string also passes, because its length of 0 is within the
            ' limit.
            [When](Function(c) Not IsNothing(c.obra), Sub()

                                                        RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")

                                                    End Sub)

            [When](Function(c) Not IsNothing(c.servico), Sub()

                                                           RuleFor(Function(c) c.servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")

                                                       End Sub)

            [When](Function(c) Not IsNothing(c.item), Sub()

                                                        RuleFor(Function(c) c.item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")

                                                    End Sub)

            ' mes is limited only by its character count; nothing here checks that the value names
            ' a real month.
            [When](Function(c) Not IsNothing(c.mes), Sub()

                                                       RuleFor(Function(c) c.mes).MaximumLength(10).WithMessage("O mês deve ter no máximo 10 caracteres.")

                                                   End Sub)

            [When](Function(c) Not IsNothing(c.usuario), Sub()

                                                           RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
                                                       End Sub)

            ' The servico, item, sequencia and codExternoIntegracao limits are repeated in
            ' ServicosOrcadoParaExcluirValidator, so changing one here leaves the other
            ' validator's rule unchanged.
            [When](Function(c) Not IsNothing(c.sequencia), Sub()
                                                             RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)

            [When](Function(c) Not IsNothing(c.codExternoIntegracao), Sub()
                                                                        RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
                                                                    End Sub)

        End Sub

    End Class

End Namespace
