' Checks an InserirEstruturaPlanejamento request before it is used. The constructor registers
' conditional rules with FluentValidation, and each validation run tests one instance against
' them, collecting a message for every rule that fails. Each When condition is evaluated against
' the instance being validated, so the set of rules that applies depends on that instance's
' values. Text codes are checked for presence and for a maximum length, while Empresa and Qtde
' must be above zero when they are supplied.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    Public Class InserirEstruturaPlanejamentoValidation
        Inherits AbstractValidator(Of InserirEstruturaPlanejamento)

        ''' <summary>
        ''' Every rule is registered here once, in this order, and the constructor keeps no
        ''' per-object state, so one validator instance can check many requests.
        ''' </summary>
        Sub New()
            ' An absent Empresa skips this rule entirely, so only a supplied code is checked: 0 or
            ' -3 fails, and 1 passes.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
                                                       End Sub)
            ' Each text field has a pair of rules. This branch runs for a null or empty value and
            ' reports that the field is missing. The next branch runs only for a non-null value
            ' and applies the length limit, which an empty value passes, so a missing value never
            ' gets a length message.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                   RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("O codigo da obra deve ser informado.")
                                               End Sub)
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        ' Tracing Obra through both branches: "" gets only
                                                        ' the missing message, because its length 0 is
                                                        ' within 5. "ABCDEF" gets only the length message. "
                                                        ' " passes both, because IsNullOrEmpty is false for
                                                        ' spaces, so NotEmpty never runs and three
                                                        ' characters fit within five.
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)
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
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        ' Item allows the longest text of these codes: a
                                                        ' 50-character Item passes, and a 51-character one
                                                        ' fails with the length message alone.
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
            [When](Function(c) Not IsNothing(c.Sequencia), Sub()
                                                             RuleFor(Function(c) c.Sequencia).MaximumLength(10).WithMessage("O código da sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)
            [When](Function(c) Not IsNothing(c.Qtde), Sub()
                                                        ' Qtde has only a lower bound: a supplied value of 0
                                                        ' or below fails, 1 passes, and an absent value is
                                                        ' not checked at all.
                                                        RuleFor(Function(c) c.Qtde).GreaterThan(0).WithMessage("O codigo da sequência deve ser informado.")
                                                    End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Usuario), Sub()
                                                       RuleFor(Function(c) c.Usuario).NotEmpty().WithMessage("O código do usuário deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Usuario), Sub()
                                                           ' Usuario is limited to 8 characters, so "ABCDEFGHI"
                                                           ' (9 characters) fails, while an empty Usuario fails
                                                           ' only the missing-value rule above.
                                                           RuleFor(Function(c) c.Usuario).MaximumLength(8).WithMessage("O código do usuário deve ter 8 caracteres no máximo.")
                                                       End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.CodigoItem), Sub()
                                                          RuleFor(Function(c) c.CodigoItem).NotEmpty().WithMessage("O codigo do item de estrutura deve ser informado.")
                                                      End Sub)
            [When](Function(c) Not IsNothing(c.CodigoItem), Sub()
                                                              ' CodigoItem follows the same pair pattern with a
                                                              ' 30-character limit, and a 31-character code is
                                                              ' rejected here.
                                                              RuleFor(Function(c) c.CodigoItem).MaximumLength(30).WithMessage("O código do item de estrutura deve ter 30 caracteres no máximo.")
                                                          End Sub)
            ' Tipo has no missing-value branch. A Nothing Tipo skips this rule and passes, while a
            ' supplied but empty value reaches NotEmpty and fails.
            [When](Function(c) Not IsNothing(c.Tipo), Sub()
                                                        RuleFor(Function(c) c.Tipo).NotEmpty().WithMessage("O tipo do item de estrutura deve ser informado.")
                                                    End Sub)
        End Sub

    End Class

End Namespace
