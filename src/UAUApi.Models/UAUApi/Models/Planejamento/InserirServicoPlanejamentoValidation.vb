' Declares the FluentValidation rules for an InserirServicoPlanejamento request: a positive
' Empresa, presence of Obra, Produto, Contrato, Item, Servico, TipoDeCusto and Usuario, and upper
' length bounds on five of those codes. All rules are registered once in the constructor, and each
' When condition is evaluated against the object being validated every time Validate runs, not
' when the validator is built.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    ''' <summary>
    ''' Each code field gets a pair of When blocks. NotEmpty runs only when the field is Nothing or
    ''' empty, and MaximumLength runs only when it is not Nothing.
    ''' </summary>
    Public Class InserirServicoPlanejamentoValidation
        Inherits AbstractValidator(Of InserirServicoPlanejamento)

        ''' <summary>
        ''' The order of the rules below fixes the order of any failure messages, since
        ''' FluentValidation reports failures in the order the rules were declared.
        ''' </summary>
        Public Sub New()

            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           ' GreaterThan(0) rejects zero and negative codes;
                                                           ' for example Empresa = 0 yields the invalid-company
                                                           ' message, while 1 passes.
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0). _
                            WithMessage("O código da empresa é inválido.")
                                                       End Sub)
            ' A null or empty Obra gets this message.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra). _
                            NotEmpty.WithMessage("O codigo da obra deve ser informado.")
                                                End Sub)
            ' Obra allows at most 5 characters: "ABCDE" passes and "ABCDEF" fails. An empty string
            ' enters both blocks but only NotEmpty fails, and Nothing enters only the NotEmpty
            ' block, so a missing code never gets a length message.
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)
            ' A whitespace-only value such as "  " is neither null nor empty, so it skips this
            ' NotEmpty block and only the length check below applies to it.
            [When](Function(c) String.IsNullOrEmpty(c.Produto), Sub()
                                                       RuleFor(Function(c) c.Produto). _
                            NotEmpty.WithMessage("O código do produto deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Produto), Sub()
                                                           ' Produto, Contrato and Servico allow up to 10
                                                           ' characters, so an 8-character code passes here
                                                           ' even though it would fail the 5-character Obra
                                                           ' limit.
                                                           RuleFor(Function(c) c.Produto).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 5 caracteres.")
                                                       End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Contrato), Sub()
                                                        RuleFor(Function(c) c.Contrato). _
                            NotEmpty.WithMessage("O código do contrato deve ser informado.")
                                                    End Sub)
            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 5 caracteres.")
                                                        End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Item), Sub()
                                                    RuleFor(Function(c) c.Item). _
                            NotEmpty.WithMessage("O código do item deve ser informado.")
                                                End Sub)
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        ' Item allows up to 50 characters, the widest bound
                                                        ' in this validator.
                                                        RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 5 caracteres.")
                                                    End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.Servico), Sub()
                                                       RuleFor(Function(c) c.Servico). _
                            NotEmpty.WithMessage("O codigo do serviço deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 5 caracteres.")
                                                       End Sub)
            ' TipoDeCusto only has a null-or-empty check, with no length or value rule, so any
            ' other value passes.
            [When](Function(c) String.IsNullOrEmpty(c.TipoDeCusto), Sub()
                                                           RuleFor(Function(c) c.TipoDeCusto). _
                            NotEmpty.WithMessage("O tipo de custo deve ser informado. D - Direto; I - Indireto.")
                                                       End Sub)

            ' Usuario, like TipoDeCusto, is checked only for presence; no length rule applies to
            ' it.
            [When](Function(c) String.IsNullOrEmpty(c.Usuario), Sub()
                                                       RuleFor(Function(c) c.Usuario). _
                            NotEmpty.WithMessage("O código do usuário deve ser informado.")
                                                   End Sub)


        End Sub
    End Class
End Namespace
