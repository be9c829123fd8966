' Validates a request to insert an integrated planning service with FluentValidation rules that
' the constructor registers once and that run in declaration order each time the validator is
' called, collecting every failing message instead of stopping at the first. The company code is
' checked only when present, and each text field except the cost type is covered by two
' conditional rules, one for presence and one for maximum length.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento

    ''' <summary>
    ''' An instance keeps its rules from construction on, so one validator can check many requests;
    ''' the When conditions are evaluated against each request at validation time, not when the
    ''' rules are built.
    ''' </summary>
    Public Class InserirServicoPlanejamentoIntegradoValidation
        Inherits AbstractValidator(Of InserirServicoPlanejamentoIntegrado)

        Public Sub New()
            MyBase.New()

            ' A Nothing company skips this rule entirely, so the company code is optional; when it
            ' is given, 0 or any negative value fails, while 1 passes.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0) _
                                                               .WithMessage("O código da empresa é inválido.")

                                                       End Sub)

            ' The presence rule runs for a Nothing or empty value, and the length rule, which an
            ' empty value passes, for any other. Each field therefore reports at most one message:
            ' a Nothing or empty value gets "must be informed" and never the length message.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).NotEmpty _
                                                        .WithMessage("O codigo da obra deve ser informado.")

                                                End Sub)

            ' Worked example: "ABCDE" has 5 characters and passes, while "ABCDEF" is not empty, so
            ' the presence rule is skipped, and is not Nothing, so this length rule runs and
            ' fails. A whitespace-only value such as "   " is not empty under String.IsNullOrEmpty
            ' either, so it also skips the presence rule and is judged only by its length.
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5) _
                                                            .WithMessage("O código da obra deve ter no máximo 5 caracteres.")

                                                    End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Produto), Sub()
                                                       RuleFor(Function(c) c.Produto).NotEmpty _
                                                           .WithMessage("O código do produto deve ser informado.")

                                                   End Sub)

            ' Product, contract and service share the 10-character limit: a value of exactly 10
            ' characters passes and one of 11 fails.
            [When](Function(c) Not IsNothing(c.Produto), Sub()
                                                           RuleFor(Function(c) c.Produto).MaximumLength(10) _
                                                               .WithMessage("O código do produto deve ter no máximo 10 caracteres.")

                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Contrato), Sub()
                                                        RuleFor(Function(c) c.Contrato).NotEmpty() _
                                                            .WithMessage("O código do contrato deve ser informado.")

                                                    End Sub)

            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).MaximumLength(10) _
                                                                .WithMessage("O código do contrato deve ter no máximo 10 caracteres.")

                                                        End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Item), Sub()
                                                    RuleFor(Function(c) c.Item).NotEmpty() _
                                                        .WithMessage("O código do item deve ser informado.")

                                                End Sub)

            ' Item allows the longest code of the paired fields, up to 50 characters.
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        RuleFor(Function(c) c.Item).MaximumLength(50) _
                                                            .WithMessage("O código do item deve ter no máximo 50 caracteres.")

                                                    End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Servico), Sub()
                                                       RuleFor(Function(c) c.Servico).NotEmpty() _
                                                           .WithMessage("O codigo do serviço deve ser informado.")

                                                   End Sub)

            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).MaximumLength(10) _
                                                               .WithMessage("O código do serviço deve ter no máximo 10 caracteres.")

                                                       End Sub)

            ' The cost type has a presence rule only, so any non-empty text passes here, whatever
            ' its length or letters.
            [When](Function(c) String.IsNullOrEmpty(c.TipoDeCusto), Sub()
                                                           RuleFor(Function(c) c.TipoDeCusto).NotEmpty() _
                                                               .WithMessage("O tipo de custo deve ser informado. D - Direto; I - Indireto.")

                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Usuario), Sub()
                                                       RuleFor(Function(c) c.Usuario).NotEmpty() _
                                                           .WithMessage("O código do usuário deve ser informado.")

                                                   End Sub)

            ' The user code may have at most 8 characters, so "USUARIO1" passes and "USUARIO12"
            ' fails.
            [When](Function(c) Not IsNothing(c.Usuario), Sub()
                                                           RuleFor(Function(c) c.Usuario).MaximumLength(8) _
                                                               .WithMessage("O código do usuário deve ter 8 caracteres no máximo.")

                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.CodigoExterno), Sub()
                                                             RuleFor(Function(c) c.CodigoExterno).NotEmpty() _
                                                                 .WithMessage("O código externo deve ser informado.")

                                                         End Sub)

            ' The external code closes the list with a 20-character limit, and its failures are
            ' reported after those of the fields above, following declaration order.
            [When](Function(c) Not IsNothing(c.CodigoExterno), Sub()
                                                                 RuleFor(Function(c) c.CodigoExterno).MaximumLength(20) _
                                                                     .WithMessage("O código externo deve ter no máximo 20 caracteres.")

                                                             End Sub)

        End Sub

    End Class


End Namespace
