' Validates one supplier item request with FluentValidation. The constructor registers all rules
' once, and each When block applies its rules only when its predicate holds for the object being
' validated, so the optional numeric fields are checked only when a value is present. Each failure
' carries a Portuguese message.
Imports System
Imports FluentValidation
Imports UAUApi.Models.ContratoModels
Imports System.Linq
Imports Newtonsoft.Json.Serialization

Namespace UAUApi.Models.ListaPrecoReferencia
    Public Class InserirItensFornecedoresRequestValidation
        Inherits AbstractValidator(Of ItemPorFornecedorRequest)

        Sub New()
            ' The predicate and NotEmpty test the same condition, so this message is produced
            ' exactly when the code is null, empty or whitespace.
            [When](Function(c) String.IsNullOrWhiteSpace(c.CodigoItem),
            Sub()
                RuleFor(Function(c) c.CodigoItem).
                             NotEmpty().
                             WithMessage("O código do item deve ser informado.")
            End Sub)

            ' This IsNumeric rule is applied only when PrecoItem is Nothing.
            [When](Function(c) IsNothing(c.PrecoItem),
            Sub()
                RuleFor(Function(x) x.PrecoItem).Cascade(CascadeMode.StopOnFirstFailure).
                    Must(Function(x) IsNumeric(x)).
                    WithMessage("O preço do item deve ser preenchido com um valor numérico válido.")
            End Sub)

            ' With a price present, the bound is strict: 999999999999 itself fails and
            ' 999999999998 passes.
            [When](Function(c) Not IsNothing(c.PrecoItem),
            Sub()
                RuleFor(Function(x) x.PrecoItem).Cascade(CascadeMode.StopOnFirstFailure).
                    LessThan(999999999999).
                    WithMessage("O preço do item extrapolou o máximo permitido (999999999999).")
            End Sub)

            ' The numeric check and the upper bound are separate rules, and StopOnFirstFailure
            ' acts only inside its own chain, so each rule reports on its own.
            [When](Function(c) Not IsNothing(c.QtdeMinima),
            Sub()
                RuleFor(Function(x) x.QtdeMinima).Cascade(CascadeMode.StopOnFirstFailure).
                    Must(Function(x) IsNumeric(x)).
                    WithMessage("A quantidade mínima deve um valor númerico.")
            End Sub)

            [When](Function(c) Not IsNothing(c.QtdeMinima),
            Sub()
                RuleFor(Function(x) x.QtdeMinima).Cascade(CascadeMode.StopOnFirstFailure).
                    LessThan(999999999999).
                    WithMessage("O campo quantidade mínima extrapolou o máximo permitido (999999999999).")
            End Sub)

            [When](Function(c) Not IsNothing(c.Multiplo),
            Sub()
                RuleFor(Function(x) x.Multiplo).Cascade(CascadeMode.StopOnFirstFailure).
                    Must(Function(x) IsNumeric(x)).
                    WithMessage("O múltiplo deve um valor númerico.")
            End Sub)

            [When](Function(c) Not IsNothing(c.Multiplo),
            Sub()
                RuleFor(Function(x) x.Multiplo).Cascade(CascadeMode.StopOnFirstFailure).
                    LessThan(999999999999).
                    WithMessage("O campo múltiplo mínima extrapolou o máximo permitido (999999999999).")
            End Sub)

            ' DiasEntrega gets only the numeric check and no upper bound.
            [When](Function(c) Not IsNothing(c.DiasEntrega),
            Sub()
                RuleFor(Function(x) x.DiasEntrega).Cascade(CascadeMode.StopOnFirstFailure).
                    Must(Function(x) IsNumeric(x)).
                    WithMessage("A quantidade de dias de entrega deve um valor númerico.")
            End Sub)

            ' This rule has no When, so TipoFrete is always checked. StopOnFirstFailure keeps a
            ' null from also reaching Must, so null gives only the empty message, and 2 gives only
            ' the CIF/FOB message.
            RuleFor(Function(c) c.TipoFrete).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().
                WithMessage("O tipo do frete não pode estar vazio. Deve ser definido como 0 -> CIF e 1 -> FOB.").
                Must(Function(c) {0, 1}.Contains(c)).WithMessage("O tipo do frete deve ser definido como 0 -> CIF e 1 -> FOB.")

        End Sub

    End Class
End Namespace
