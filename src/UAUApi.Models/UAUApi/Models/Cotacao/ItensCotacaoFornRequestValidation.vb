' Validates a supplier quote item (ItensCotacaoForn) with FluentValidation rules registered in the
' constructor, each failure carrying a Portuguese message. Most rules use StopOnFirstFailure, so a
' property reports at most one message. An origem of 1 turns off the empresa and quantidade
' checks. Price is checked by two independent rules, and the tax fields feed into the second one.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class ItensCotacaoFornRequestValidation
        Inherits AbstractValidator(Of ItensCotacaoForn)
        Sub New()
            ' Unless applies to every validator before it in this chain, so when origem is 1
            ' empresa is not checked at all. NotEmpty rejects 0, which leaves GreaterThan to catch
            ' negatives: -2 gives the 'maior que zero' message.
            MyBase.RuleFor(Of Short)(Function(x) x.empresa).
                       Cascade(CascadeMode.StopOnFirstFailure).
                       NotNull().
                       WithMessage("O código da empresa deve ser informado.").
                       NotEmpty().
                       WithMessage("O código da empresa deve ser informado.").
                       GreaterThan(CShort(0)).
                       Unless(Function(x) x.origem = 1).
                       WithMessage("O código da empresa deve ser numérico e maior que zero.")

            ' As with empresa, 0 fails NotEmpty with the 'informado' message, while -5 passes
            ' NotEmpty and then fails GreaterThan.
            MyBase.RuleFor(Of Integer)(Function(x) x.cotacao).
                       Cascade(CascadeMode.StopOnFirstFailure).
                       NotNull().
                       WithMessage("O número da cotação deve ser informado.").
                       NotEmpty().
                       WithMessage("O número da cotação deve ser informado.").
                       GreaterThan(0).
                       WithMessage("O número da cotação deve ser numérico e maior que zero.")

            ' A negative origem such as -3 stops at GreaterThan(-1) with the 'inválida' message,
            ' so InclusiveBetween only reports values above 1, such as 2.
            MyBase.RuleFor(Of Integer)(Function(x) x.origem).
                       Cascade(CascadeMode.StopOnFirstFailure).
                       NotNull().
                       WithMessage("A informação da origem da cotação não pode estar vazia.").
                       GreaterThan(-1).
                       WithMessage("A informação da origem da cotação é inválida, verifique.").
                       InclusiveBetween(0, 1).
                       WithMessage("A informação da origem da cotação deve ser 0 ou 1")

            MyBase.RuleFor(Of Integer)(Function(x) x.fornecedor).
                        Cascade(CascadeMode.StopOnFirstFailure).
                        NotNull().
                        WithMessage("O código do fornecedor deve ser informado.").
                        NotEmpty().
                        WithMessage("O código do fornecedor deve ser informado.").
                        GreaterThan(0).
                        WithMessage("O código do fornecedor deve ser numérico e maior que zero.")

            ' Checks run in this order: null, then longer than 10 characters, then empty. An empty
            ' or whitespace-only code passes the length check and fails NotEmpty with the 'em
            ' branco' message.
            MyBase.RuleFor(Of String)(Function(x) x.insumo).
                           Cascade(CascadeMode.StopOnFirstFailure).
                           NotNull().
                           WithMessage("O insumo/serviço não pode estar vazio.").
                           MaximumLength(10).
                           WithMessage("O código do insumo/serviço deve ter no máximo 10 caracteres.").
                           NotEmpty().
                           WithMessage("O insumo/serviço não pode estar em branco.")


            ' Skipped entirely when origem is 1; otherwise any quantity of 0 or less fails.
            MyBase.RuleFor(Of Double)(Function(x) x.quantidade).
               Cascade(CascadeMode.StopOnFirstFailure).
               GreaterThan(0.0).
               Unless(Function(x) x.origem = 1).
               WithMessage("A quantidade do item da cotação deve ser maior que 0.")


            MyBase.RuleFor(Of Double)(Function(x) x.preco).
                          Cascade(CascadeMode.StopOnFirstFailure).
                          GreaterThanOrEqualTo(0.0).
                          WithMessage("O preço do item da cotação não é válido.")

            ' This is a separate rule from the one above, so a negative price with taxes yields
            ' both messages. Any non-zero tax amount or percentage demands a strictly positive
            ' price. For example, preco 0 with porcentagemIPI 10 fails, while preco 0 with all
            ' four tax fields at 0 passes.
            MyBase.RuleFor(Of Double)(Function(y) y.preco).
                   GreaterThan(0.0).
                   WithMessage("Os valores informados para os impostos são inválidos, considerando o preço informado para o insumo, verifique.").
                   When(Function(z) Not z.valorICMS = 0 OrElse z.valorIPI <> 0 OrElse z.porcentagemICMS <> 0 OrElse z.porcentagemIPI <> 0)


            ' A null marca passes, since the length check only measures non-null strings.
            MyBase.RuleFor(Of String)(Function(c) c.marca).
                   MaximumLength(100).
                   WithMessage("A marca deve ter no máximo 100 caracteres.")

            ' Both ends of the range are included, so 99 passes and 99.5 fails. ICMS below uses
            ' the same bounds.
            MyBase.RuleFor(Of Double)(Function(x) x.porcentagemIPI).
                   Cascade(CascadeMode.StopOnFirstFailure).
                   NotNull().
                   WithMessage("O percentual de IPI não pode estar vazio.").
                   InclusiveBetween(0.0, 99.0).
                   WithMessage("O percentual de IPI deve estar com valor entre: 0 e 99")

            ' No range is checked for the amount itself. Any non-zero amount, even a negative one,
            ' still triggers the positive-price rule above.
            MyBase.RuleFor(Of Double)(Function(x) x.valorIPI).
                   Cascade(CascadeMode.StopOnFirstFailure).
                   NotNull().
                   WithMessage("O valor de IPI não pode estar vazio.")

            MyBase.RuleFor(Of Double)(Function(x) x.porcentagemICMS).
                   Cascade(CascadeMode.StopOnFirstFailure).
                   NotNull().
                   WithMessage("O percentual de ICMS não pode estar vazio.").
                   InclusiveBetween(0.0, 99.0).
                   WithMessage("O percentual de ICMS deve estar com valor entre: 0 e 99")

            ' As with valorIPI, only presence is checked here, and a non-zero amount triggers the
            ' positive-price rule.
            MyBase.RuleFor(Of Double)(Function(x) x.valorICMS).
                   Cascade(CascadeMode.StopOnFirstFailure).
                   NotNull().
                   WithMessage("O valor de ICMS não pode estar vazio.")

        End Sub

    End Class

End Namespace
