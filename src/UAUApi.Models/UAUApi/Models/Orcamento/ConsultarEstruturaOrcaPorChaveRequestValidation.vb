' Defines FluentValidation rules for ConsultarEstruturaOrcaPorChaveRequest, covering the company,
' obra, budget number, item, service and sequence fields. Every rule is registered in the
' constructor inside a When block, so its check runs only when that block's predicate holds for
' the instance being validated. Validating a request collects the message of each failing rule.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento

    Public Class ConsultarEstruturaOrcaPorChaveRequestValidation
        Inherits AbstractValidator(Of ConsultarEstruturaOrcaPorChaveRequest)

        ''' <summary>
        ''' Rules are registered in this order. The obra pair and the sequencia pair use opposite
        ''' predicates, so any given value meets only one check of each pair.
        ''' </summary>
        Public Sub New()

            'ValidationMessage 1: deve ser informado o código da Empresa.
            [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                           ' A missing empresa is accepted. A supplied one must
                                                           ' be above zero, so 0 or -3 fails and 1 passes.
                                                           RuleFor(Function(c) c.empresa). _
                                                           GreaterThan(CShort(0)). _
                                                           WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            'ValidationMessage 2: deve ser informado o código da Obra.
            [When](Function(c) IsNothing(c.obra), Sub()
                                                    ' This NotEmpty check runs only when obra is
                                                    ' Nothing, so it fails exactly when obra is missing.
                                                    RuleFor(Function(c) c.obra). _
                                                           NotEmpty(). _
                                                                   WithMessage("O código da obra deve ser informado.")
                                                End Sub)

            'ValidationMessage 3: O código da Obra deve possuir no máximo 5 caracteres.
            [When](Function(c) Not IsNothing(c.obra), Sub()
                                                        ' A supplied obra is limited by character count:
                                                        ' "12345" passes and "123456" fails.
                                                        RuleFor(Function(c) c.obra). _
                                                                MaximumLength(5). _
                                                                WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            'ValidationMessage 4: deve ser informado o número do orçamento.
            [When](Function(c) c.numOrcamento = 0, Sub()
                                                            ' NotEmpty rejects a number equal to its type's
                                                            ' default. This rule therefore fails whenever
                                                            ' numOrcamento is 0 and is skipped for any other
                                                            ' value, including negatives.
                                                            RuleFor(Function(c) c.numOrcamento). _
                                                                    NotEmpty(). _
                                                                    WithMessage("O numero do orçamento deve ser informado.")
                                                        End Sub)

            'ValidationMessage 5: deve ser informado o código do Item.
            [When](Function(c) IsNothing(c.item), Sub()
                                                        ' As with obra, item is rejected only when it is
                                                        ' Nothing, and any supplied value passes.
                                                        RuleFor(Function(c) c.item). _
                                                       NotEmpty(). _
                                                               WithMessage("O código do item deve ser informado.")
                                                End Sub)

            'ValidationMessage 6: deve ser informado o código do Serviço/Item do Orçamento.
            [When](Function(c) IsNothing(c.servico), Sub()
                                                            ' The same pattern applies to servico: only a
                                                            ' Nothing value produces this message.
                                                            RuleFor(Function(c) c.servico). _
                                                                    NotEmpty(). _
                                                                    WithMessage("O código do serviço/item deve ser informado.")
                                                        End Sub)

            'ValidationMessage 7: deve ser informado o código da Sequência.
            [When](Function(c) IsNothing(c.sequencia), Sub()
                                                         ' A missing sequencia fails here, and the length
                                                         ' rule below is skipped for it.
                                                         RuleFor(Function(c) c.sequencia). _
                                                                 NotEmpty(). _
                                                                 WithMessage("O código da sequência deve ser informado.")
                                                     End Sub)

            'ValidationMessage 8: O código da sequência deve possuir no máximo 20 caracteres.
            [When](Function(c) Not IsNothing(c.sequencia), Sub()
                                                             ' A supplied sequencia may have up to 20 characters,
                                                             ' so a 21-character code fails with this message.
                                                             RuleFor(Function(c) c.sequencia). _
                                                             MaximumLength(20). _
                                                             WithMessage("O código da sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)

        End Sub

    End Class

End Namespace
