' Declares FluentValidation rules for an AtualizarEstruturaPlanejamento object, registered once
' when the validator is built. Each rule sits inside a When block whose condition is checked per
' object at validation time, so a rule runs only for objects that match its condition. String
' codes are made mandatory and capped in length, while Empresa and Qtde are checked to be positive
' only when present. Failures from every rule that runs are gathered, so one object can yield
' several messages.
Imports FluentValidation
Imports UAUApi.Models.Planejamento

Namespace UAUApi.Models.Planejamento
    ''' <summary>
    ''' Each code field gets two rules: a required-message rule when it is Nothing or empty, and a
    ''' length limit when it is not Nothing.
    ''' </summary>
    Public Class AtualizarEstruturaPlanejamentoValidation
        Inherits AbstractValidator(Of AtualizarEstruturaPlanejamento)

        ''' <summary>
        ''' The constructor only registers rules by running each When lambda at once; nothing is
        ''' checked until the validator is run against an instance.
        ''' </summary>
        Public Sub New()
            ' Empresa is optional: when it is Nothing the block is skipped and no error is
            ' produced. When it is present, the comparison is strict, so 0 is rejected and 1 is
            ' accepted.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(CType(0, Short)).WithMessage("O código da empresa é inválido.")
                                                       End Sub)
            ' The condition already requires Nothing or empty, so NotEmpty fails whenever it runs.
            ' The pair therefore acts as a plain required check: Nothing or "" yields this
            ' message, and any other value skips it.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).NotEmpty.WithMessage("O codigo da obra deve ser informado.")
                                                End Sub)
            ' An empty string also reaches this length check and passes it. For example, "ABCDE"
            ' passes and "ABCDEF" fails.
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)
            ' A Nothing Produto gets only the required message, because the length block below
            ' needs a non-Nothing value.
            [When](Function(c) String.IsNullOrEmpty(c.Produto), Sub()
                                                       RuleFor(Function(c) c.Produto).NotEmpty.WithMessage("O código do produto deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Produto), Sub()
                                                           RuleFor(Function(c) c.Produto).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 10 caracteres.")
                                                       End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Contrato), Sub()
                                                        RuleFor(Function(c) c.Contrato).NotEmpty.WithMessage("O código do contrato deve ser informado.")
                                                    End Sub)
            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 10 caracteres.")
                                                        End Sub)
            ' Item allows the longest code: a 50-character value passes and a 51-character one
            ' fails.
            [When](Function(c) String.IsNullOrEmpty(c.Item), Sub()
                                                    RuleFor(Function(c) c.Item).NotEmpty.WithMessage("O código do item deve ser informado.")
                                                End Sub)
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
                                                    End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Servico), Sub()
                                                       RuleFor(Function(c) c.Servico).NotEmpty.WithMessage("O codigo do serviço deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                       End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Sequencia), Sub()
                                                         RuleFor(Function(c) c.Sequencia).NotEmpty.WithMessage("O codigo da sequência deve ser informado.")
                                                     End Sub)
            [When](Function(c) Not IsNothing(c.Sequencia), Sub()
                                                             ' The cap here is MaximumLength(10), so a
                                                             ' 10-character Sequencia passes and an 11-character
                                                             ' one fails.
                                                             RuleFor(Function(c) c.Sequencia).MaximumLength(10).WithMessage("O código da sequência deve ter no máximo 20 caracteres.")
                                                         End Sub)
            ' The comparison with 0.0 is strict, so a Qtde of 0 or any negative value fails, while
            ' 0.5 passes.
            [When](Function(c) Not IsNothing(c.Qtde), Sub()
                                                        RuleFor(Function(c) c.Qtde).GreaterThan(0.0).WithMessage("O codigo da sequência deve ser informado.")
                                                    End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Usuario), Sub()
                                                       RuleFor(Function(c) c.Usuario).NotEmpty.WithMessage("O código do usuário deve ser informado.")
                                                   End Sub)
            ' Up to 8 characters are allowed, so "ABCDEFGH" passes and a nine-character value
            ' fails.
            [When](Function(c) Not IsNothing(c.Usuario), Sub()
                                                           RuleFor(Function(c) c.Usuario).MaximumLength(8).WithMessage("O código do usuário deve ter 8 caracteres no máximo.")
                                                       End Sub)
        End Sub
    End Class
End Namespace
