' Checks a ConsultarEstruturaPlanejamento request with FluentValidation. The constructor registers
' every rule once, and FluentValidation runs them against each instance it validates. Empresa is
' optional but must be positive when given. Each of the six string codes is required and has a
' length cap. Every rule sits in a When block, so its condition is tested on the instance first
' and the rule is skipped when the condition is false.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    Public Class ConsultarEstruturaPlanejamentoValidation
        Inherits AbstractValidator(Of ConsultarEstruturaPlanejamento)
        Sub New()

            ' An Empresa of Nothing skips this rule entirely. A value of 0 or -3 fails
            ' GreaterThan(0) with the invalid-company message, and 1 passes.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")

                                                       End Sub)

            ' Each required code is checked in two When blocks. This one runs when the value is
            ' Nothing or empty, so NotEmpty reports it as missing.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("O codigo da obra deve ser informado.")
                                                End Sub)

            ' This cap runs for any non-Nothing Obra, including "", which passes the cap but has
            ' already failed the required block above. The required check only fires under
            ' IsNullOrEmpty, so a whitespace value like "  " never reaches NotEmpty and is
            ' accepted if it fits within five characters. "ABCDEF" (6 characters) fails, and
            ' "ABCDE" passes.
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            ' Produto, Contrato, Servico and Sequencia repeat the Obra pair with a cap of 10. A
            ' Nothing value gets only the missing-code error, never a length error.
            [When](Function(c) String.IsNullOrEmpty(c.Produto), Sub()
                                                       RuleFor(Function(c) c.Produto).NotEmpty().WithMessage("O código do produto deve ser informado.")
                                                   End Sub)

            [When](Function(c) Not IsNothing(c.Produto), Sub()
                                                           RuleFor(Function(c) c.Produto).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 10 caracteres.")
                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Contrato), Sub()
                                                        RuleFor(Function(c) c.Contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                    End Sub)

            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 10 caracteres.")
                                                        End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Item), Sub()
                                                    RuleFor(Function(c) c.Item).NotEmpty().WithMessage("O código do item deve ser informado.")
                                                End Sub)

            ' Item allows up to 50 characters, the widest cap of the six codes.
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
                                                    End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Servico), Sub()
                                                       RuleFor(Function(c) c.Servico).NotEmpty().WithMessage("O codigo do serviço deve ser informado.")
                                                   End Sub)

            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Sequencia), Sub()
                                                         RuleFor(Function(c) c.Sequencia).NotEmpty().WithMessage("O codigo da sequência deve ser informado.")
                                                     End Sub)

            ' An 11-character Sequencia fails MaximumLength(10) here, while a 10-character one
            ' passes.
            [When](Function(c) Not IsNothing(c.Sequencia), Sub()
                                                             RuleFor(Function(c) c.Sequencia).MaximumLength(10).WithMessage("O código da sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)

        End Sub
    End Class
End Namespace
