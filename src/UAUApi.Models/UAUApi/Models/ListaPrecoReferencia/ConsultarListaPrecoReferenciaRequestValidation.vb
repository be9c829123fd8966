' Validates a ConsultarListaPrecoReferenciaRequest with FluentValidation. The constructor
' registers rules that run only when their property is not Nothing, so filters that are left out
' are skipped. FornecedorCNPJ gets three separate conditional blocks: one for the pattern, one for
' the maximum length and one for the minimum length. Each block reports its own message. A last
' rule fails the request when all five filter properties, including DataValidade, are Nothing.
Imports FluentValidation
Imports UAUApi.Models.ListaPrecoReferencia
Imports UAUApi.Models.Lists

Namespace UAUApi.Models.ListaPrecoReferencia
Public Class ConsultarListaPrecoReferenciaRequestValidation
    Inherits AbstractValidator(Of ConsultarListaPrecoReferenciaRequest)

    Sub New()
        [When](Function(c) Not IsNothing(c.NumeroLista),
        Sub()

            ' NotEmpty rejects the numeric default 0, and GreaterThan(0) also rejects negatives.
            ' WithMessage replaces only the GreaterThan message, so a 0 yields two errors.
            RuleFor(Function(c) c.NumeroLista).
            NotEmpty().
            GreaterThan(0).
            WithMessage("O número da lista deve ser numérico e maior que zero.")

        End Sub)


        [When](Function(c) Not IsNothing(c.FornecedorCNPJ),
        Sub()

            ' NotEmpty rejects an empty or whitespace string; the pattern itself comes from
            ' RegrasValidacao.Padroes.
            RuleFor(Function(c) c.FornecedorCNPJ).
            NotEmpty().
            Matches(RegrasValidacao.Padroes.NUMERICO_MAIOR_QUE_ZERO).
            WithMessage("O CNPJ do fornecedor deve ser numérico e maior que zero.")

        End Sub)


        [When](Function(c) Not IsNothing(c.FornecedorCNPJ),
        Sub()

            ' Together with the next block this bounds the length to 11 through 14 characters: an
            ' 11-character value passes and a 15-character one fails.
            RuleFor(Function(c) c.FornecedorCNPJ).
            NotEmpty().
            MaximumLength(14).
            WithMessage("O CNPJ/CPF do fornecedor deve ter no máximo 14 caracteres.")

        End Sub)

        [When](Function(c) Not IsNothing(c.FornecedorCNPJ),
        Sub()

            RuleFor(Function(c) c.FornecedorCNPJ).
            NotEmpty().
            MinimumLength(11).
            WithMessage("O CNPJ/CPF do fornecedor deve ter no mínimo 11 caracteres.")

        End Sub)

        [When](Function(c) Not IsNothing(c.FornecedorCodigo),
        Sub()

            RuleFor(Function(c) c.FornecedorCodigo).
            NotEmpty().
            GreaterThan(0).
            WithMessage("O código do fornecedor deve ser numérico e maior que zero.")

        End Sub)

        [When](Function(c) Not IsNothing(c.Status),
        Sub()

            ' Status is nullable and is read through Value only inside this guard. For example, 4
            ' is not in the set and fails.
            RuleFor(Function(x) x.Status).Cascade(CascadeMode.StopOnFirstFailure).
                Must(Function(c) {0, 1, 2, 3}.Contains(c.Value)).
                WithMessage(
                    "O status da lista deve ser: 0 - Em aberto; 1 - Em Análise; 2 - Aprovada; 3 - Migrada.")

        End Sub)

        ' IsNothing treats an empty string CNPJ as a supplied filter. When every filter is
        ' Nothing, NotEmpty on NumeroLista always fails and carries this message.
        [When](Function(c) IsNothing(c.NumeroLista) AndAlso
                            IsNothing(c.Status) AndAlso
                            IsNothing(c.DataValidade) AndAlso
                            IsNothing(c.FornecedorCNPJ) AndAlso
                            IsNothing(c.FornecedorCodigo),
                Sub()

                    RuleFor(Function(c) c.NumeroLista).
                    NotEmpty().
                    WithMessage("Pelo menos um filtro deve ser informado.")

                End Sub)

    End Sub
End Class
End Namespace
