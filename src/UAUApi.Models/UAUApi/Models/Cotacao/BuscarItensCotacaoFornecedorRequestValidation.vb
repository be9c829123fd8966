' Validates a request that fetches a supplier's quotation items, with all rules registered when
' the validator is constructed. The empresa, cotacao and fornecedor fields are each split into two
' branches. The null branch requires the value to be informed, and the non-null branch requires it
' to be greater than zero, so each field reports at most one of those two messages. Empresa also
' has a range rule, and all empresa rules are skipped when origem is 1.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class BuscarItensCotacaoFornecedorRequestValidation
        Inherits AbstractValidator(Of BuscarItensCotacaoFornecedorRequest)

        Public Sub New()

            ' This range check is not inside either When branch, so it runs alongside them. With
            ' origem 2, empresa 40000 fails only here, while empresa 0 fails both this rule and
            ' the greater-than-zero rule, giving two messages.
            RuleFor(Function(x) x.empresa).Must(Function(c) ((c > 0) And (c <= 32767))) _
                .Unless(Function(x) (x.origem = 1)) _
                .WithMessage("O código da empresa da cotação deve estar no intervalo entre 1 e 32767.")

            ' A missing empresa is rejected only when origem is not 1, so with origem 1 a request
            ' may omit it entirely.
            [When](Function(c) (IsNothing(c.empresa)), Sub()
                                                         RuleFor(Function(c) c.empresa) _
                                                        .NotEmpty _
                                                        .Unless(Function(x) (x.origem = 1)) _
                                                        .WithMessage("O código da empresa deve ser informado.")
                                                     End Sub)

            [When](Function(c) Not (IsNothing(c.empresa)), Sub()
                                                             RuleFor(Function(c) c.empresa) _
                                                            .GreaterThan(0) _
                                                            .Unless(Function(x) (x.origem = 1)) _
                                                            .WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                         End Sub)

            ' Unlike empresa, cotacao has no origem exemption, so a null or non-positive number
            ' always fails.
            [When](Function(c) (IsNothing(c.cotacao)), Sub()
                                                         RuleFor(Function(c) c.cotacao) _
                                                        .NotEmpty _
                                                        .WithMessage("O número da cotação deve ser informado.")
                                                     End Sub)
            [When](Function(c) Not (IsNothing(c.cotacao)), Sub()
                                                             RuleFor(Function(c) c.cotacao) _
                                                            .GreaterThan(0) _
                                                            .WithMessage("O número da cotação deve ser numérico e maior que zero.")
                                                         End Sub)

            ' Fornecedor follows the same null and non-null split as cotacao, also regardless of
            ' origem.
            [When](Function(c) (IsNothing(c.fornecedor)), Sub()
                                                            RuleFor(Function(c) c.fornecedor) _
                                                            .NotEmpty _
                                                            .WithMessage("O código do fornecedor deve ser informado.")
                                                        End Sub)
            [When](Function(c) Not (IsNothing(c.fornecedor)), Sub()
                                                                RuleFor(Function(c) c.fornecedor) _
                                                            .GreaterThan(0) _
                                                            .WithMessage("O código do fornecedor deve ser numérico e maior que zero.")
                                                            End Sub)

        End Sub

    End Class

End Namespace
