Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    ''' <summary>
    ''' Each required text field gets two complementary When blocks: NotEmpty when null or blank,
    ''' MaximumLength when filled. So each field produces at most one message.
    ''' </summary>
    Public Class AtualizarItemPlanejamentoValidation
        Inherits AbstractValidator(Of AtualizarItemPlanejamento)


        ''' <summary>
        ''' FluentValidation reports failures in the order the rules are declared here.
        ''' </summary>
        Sub New()
            'Validação do campo Empresa quando preenchido
            [When](Function(c) Not IsNothing(c.Empresa),
                Sub()
                    ' Empresa is optional. When sent, it must be positive, so zero and negative
                    ' codes are rejected.
                    RuleFor(Function(c) c.Empresa) _
                    .GreaterThan(0) _
                    .WithMessage("O código da empresa é inválido.")
                End Sub)

            'Validação do campo Obra quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.Obra),
                 Sub()
                     ' Obra is always Nothing or blank inside this branch, so this rule always fails. Its
                     ' only effect is to return the required-field message.
                     RuleFor(Function(c) c.Obra) _
                     .NotEmpty() _
                     .WithMessage("O codigo da obra deve ser informado.")
                 End Sub)

            'Validação do campo Obra quando preenchido
            [When](Function(c) Not String.IsNullOrWhiteSpace(c.Obra),
                Sub()
                    ' An empty or blank string goes to the required branch, so only filled values
                    ' reach this length rule. The same applies to Produto,
                    ' Contrato, Item and DescricaoItem.
                    RuleFor(Function(c) c.Obra) _
                    .MaximumLength(5) _
                    .WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                End Sub)

            'Validação do campo Produto quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.Produto),
                 Sub()
                     RuleFor(Function(c) c.Produto) _
                     .NotEmpty() _
                     .WithMessage("O código do produto deve ser informado.")
                 End Sub)

            'Validação do campo Produto quando preenchido
            [When](Function(c) Not String.IsNullOrWhiteSpace(c.Produto),
                Sub()
                    RuleFor(Function(c) c.Produto) _
                    .MaximumLength(10) _
                    .WithMessage("O código do produto deve ter no máximo 10 caracteres.")
                End Sub)

            'Validação do campo Contrato quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.Contrato),
                 Sub()
                     RuleFor(Function(c) c.Contrato) _
                     .NotEmpty() _
                     .WithMessage("O código do contrato deve ser informado.")
                 End Sub)

            'Validação do campo Contrato quando preenchido
            [When](Function(c) Not String.IsNullOrWhiteSpace(c.Contrato),
                Sub()
                    RuleFor(Function(c) c.Contrato) _
                    .MaximumLength(10) _
                    .WithMessage("O código do contrato deve ter no máximo 10 caracteres.")
                End Sub)

            'Validação do campo Item quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.Item),
                Sub()
                    RuleFor(Function(c) c.Item) _
                    .NotEmpty() _
                    .WithMessage("O código do item deve ser informado.")
                End Sub)

            'Validação do campo Item quando preenchido
            [When](Function(c) Not String.IsNullOrWhiteSpace(c.Item),
                Sub()
                    RuleFor(Function(c) c.Item) _
                    .MaximumLength(50) _
                    .WithMessage("O código do item deve ter no máximo 50 caracteres.")
                End Sub)

            'Validação do campo DescricaoItem quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.DescricaoItem),
                Sub()
                    RuleFor(Function(c) c.DescricaoItem) _
                    .NotEmpty() _
                    .WithMessage("A descrição do item deve ser informada.")
                End Sub)

            'Validação do campo DescricaoItem quando preenchido
            [When](Function(c) Not String.IsNullOrWhiteSpace(c.DescricaoItem),
                Sub()
                    RuleFor(Function(c) c.DescricaoItem) _
                    .MaximumLength(255) _
                    .WithMessage("A descrição do item deve ter no máximo 255 caracteres.")
                End Sub)

            'Validação do campo Usuario quando nulo
            [When](Function(c) String.IsNullOrWhiteSpace(c.Usuario),
                Sub()
                    ' Usuario has only the required check, which also covers blank values, and no
                    ' length limit applies.
                    RuleFor(Function(c) c.Usuario) _
                    .NotEmpty() _
                    .WithMessage("O código do usuário deve ser informado.")
                End Sub)
        End Sub
    End Class
End Namespace
