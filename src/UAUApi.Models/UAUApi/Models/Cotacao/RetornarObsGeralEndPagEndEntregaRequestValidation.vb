' Validates a request for a quotation's general notes, payment address and delivery address using
' FluentValidation rules registered in the constructor. Each field gets paired conditions: when
' the value is null only a "must be informed" rule applies, and when it is present only its range
' or length rules apply. As a result, a field never reports both a missing message and a range
' message.
Imports FluentValidation
Imports UAUApi.Models.Cotacao

Namespace UAUApi.Models.Cotacao


''' <summary>
''' Objeto de validação para Retornar observações, endereço de entrega e endereço para geração de pagamento
''' </summary>
Public Class RetornarObsGeralEndPagEndEntregaRequestValidation
    Inherits AbstractValidator(Of RetornarObsGeralEndPagEndEntregaRequest)

    Sub New()
        'CÓDIGO DA EMPRESA
        [When](Function(c) IsNothing(c.empresa), Sub()
                                                   ' Inside this null branch NotEmpty always fails,
                                                   ' since FluentValidation treats null as empty, so
                                                   ' this rule only emits the missing-value message.
                                                   RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")
                                               End Sub)

        'CÓDIGO DA OBRA
        [When](Function(c) IsNothing(c.obra), Sub()
                                                RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")
                                            End Sub)

        'NÚMERO DA COTAÇÃO
        [When](Function(c) IsNothing(c.cotacao), Sub()
                                                   RuleFor(Function(c) c.cotacao).NotEmpty().WithMessage("O número da cotação deve ser informado.")
                                               End Sub)

        'CÓDIGO DA CONDIÇÃO DE PAGAMENTO
        [When](Function(c) IsNothing(c.condicaoPagamento), Sub()
                                                             RuleFor(Function(c) c.condicaoPagamento).NotEmpty().WithMessage("O número da condição de pagamento deve ser informado.")
                                                         End Sub)

        'CÓDIGO DA EMPRESA
        [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                       ' 0S is a Short literal, so zero or a negative code
                                                       ' fails here; for example, empresa = 0 yields the
                                                       ' numeric message.
                                                       RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                   End Sub)

        'CÓDIGO DA CONDIÇÃO DE PAGAMENTO
        [When](Function(c) Not IsNothing(c.condicaoPagamento), Sub()
                                                                 ' The comparison value is a Byte zero, so 0 fails
                                                                 ' and 1 passes.
                                                                 RuleFor(Function(c) c.condicaoPagamento).GreaterThan(CByte(0)).WithMessage("O número da condição de pagamento deve ser numérico e maior que zero.")
                                                             End Sub)

        'NÚMERO DA COTAÇÃO
        [When](Function(c) Not IsNothing(c.cotacao), Sub()
                                                       RuleFor(Function(c) c.cotacao).GreaterThan(0).WithMessage("O número da cotação deve ser numérico e maior que zero.")
                                                   End Sub)

        'CÓDIGO DA OBRA
        [When](Function(c) Not IsNothing(c.obra), Sub()
                                                    ' A six-character code such as "ABCDEF" fails here,
                                                    ' while an empty string passes and is caught by the
                                                    ' next rule.
                                                    RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                End Sub)


        [When](Function(c) Not IsNothing(c.obra), Sub()
                                                    ' Only the exact empty string fails, so a value of
                                                    ' spaces such as "   " passes both obra rules.
                                                    RuleFor(Function(c) c.obra).NotEqual("").WithMessage("O código da obra não pode ser vazio.")
                                                End Sub)

    End Sub

End Class

End Namespace
