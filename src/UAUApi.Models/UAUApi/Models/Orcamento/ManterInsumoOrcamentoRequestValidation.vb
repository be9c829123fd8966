' Builds the FluentValidation rules for a ManterInsumoOrcamentoRequest. Every rule is wrapped in a
' When clause. The numeric fields (company, budget, quantity, price, type, charge) are checked
' only when they hold a value, so a missing one passes. The four string fields (project,
' composition, item, user) are required. Each NotEmpty rule runs only when its field is null or
' empty, so it fails exactly then. All rules are registered in the constructor and report their
' own Portuguese messages, with no order between them to maintain.
Imports FluentValidation
Imports UAUApi.Models.Orcamento

Namespace UAUApi.Models.Orcamento
    Public Class ManterInsumoOrcamentoRequestValidation
        Inherits AbstractValidator(Of ManterInsumoOrcamentoRequest)

        ''' <summary>
        ''' Rules are registered once per validator instance. FluentValidation then evaluates them
        ''' on each Validate call and collects every failure found, rather than stopping at the
        ''' first one.
        ''' </summary>
        Public Sub New()
            ' A company code, when given, must be strictly positive. For example, 0 or -3 fails
            ' and 12 passes, while a null company is not checked at all.
            [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                           RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa é inválido.")
                                                       End Sub)
            ' The project code is required: a null or empty value fails here, and a supplied one goes to
            ' the length check below, where "ABC123" (6 characters) is rejected.
            [When](Function(c) String.IsNullOrEmpty(c.obra), Sub()
                                                    RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")
                                                End Sub)
            [When](Function(c) Not String.IsNullOrEmpty(c.obra), Sub()
                                                        RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)
            ' A budget number, when present, must exceed an Integer zero. For example, 0 fails and
            ' 1 passes, while a missing budget passes untouched.
            [When](Function(c) Not IsNothing(c.orcamento), Sub()
                                                             RuleFor(Function(c) c.orcamento).GreaterThan(0).WithMessage("O número do orçamento deve ser informado.")
                                                         End Sub)
            ' Composition, item and user are only checked for being missing or empty. Any other
            ' value passes.
            [When](Function(c) String.IsNullOrEmpty(c.composicao), Sub()
                                                          RuleFor(Function(c) c.composicao).NotEmpty().WithMessage("O código da composição deve ser informado.")
                                                      End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.insumo), Sub()
                                                      RuleFor(Function(c) c.insumo).NotEmpty().WithMessage("O código do insumo deve ser informado.")
                                                  End Sub)
            [When](Function(c) String.IsNullOrEmpty(c.usuario), Sub()
                                                       RuleFor(Function(c) c.usuario).NotEmpty().WithMessage("O usuário logado deve ser informado.")
                                                   End Sub)
            ' Quantity and price are compared against a Double zero, so 0 itself is accepted. For
            ' example, 0 and 2.5 pass while -0.01 fails, and null skips the check.
            [When](Function(c) Not IsNothing(c.quantidade), Sub()
                                                              RuleFor(Function(c) c.quantidade).GreaterThanOrEqualTo(0R).WithMessage("A quantidade é inválida" &
                                                                   ".O valor deve ser igual ou maior do que 0(zero).")
                                                          End Sub)
            [When](Function(c) Not IsNothing(c.preco), Sub()
                                                         RuleFor(Function(c) c.preco).GreaterThanOrEqualTo(0R).WithMessage("O preco é inválido. O valor" &
                                                              " deve ser igual ou maior do que 0(zero).")
                                                     End Sub)
            ' Type and charge are compared against a Byte zero, and a null value skips the check
            ' entirely.
            [When](Function(c) Not IsNothing(c.tipoInsumo), Sub()
                                                              RuleFor(Function(c) c.tipoInsumo).GreaterThanOrEqualTo(CByte(0)).WithMessage("O tipo do insumo é" &
                                                                   " inválido. O valor deve ser igual ou maior do que 0(zero).")
                                                          End Sub)
            [When](Function(c) Not IsNothing(c.encargo), Sub()
                                                           RuleFor(Function(c) c.encargo).GreaterThanOrEqualTo(CByte(0)).WithMessage("O encargo é inválido." &
                                                                " O valor deve ser igual ou maior do que 0(zero).")
                                                       End Sub)
        End Sub
    End Class

End Namespace
