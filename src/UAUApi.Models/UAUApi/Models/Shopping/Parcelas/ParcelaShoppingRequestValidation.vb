' Checks a ParcelaShoppingRequest by registering FluentValidation rules once in the constructor;
' each later call to Validate runs them against one request and gathers every failure with its
' Portuguese message. Unconditional rules cover the identifiers, codes, dates, rates, amounts and
' yes/no flags that every request must carry. Conditional groups form a chain: the receipt values
' apply only when ParcelaRecebida is Sim, the deposit data only when Depositado is also Sim, and
' the conciliation date only when Conciliado is Sim as well. A separate condition makes the
' second-interest start date depend on a non-zero TaxaSegundoJuros.
Imports FluentValidation
Imports UAUApi.Models.Shopping.Parcelas
Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Shopping.Parcelas
    ''' <summary>
    ''' Rules are declared in the constructor, not evaluated there, so one instance can validate
    ''' many requests; each When predicate reads the request being validated at that moment.
    ''' </summary>
    Public Class ParcelaShoppingRequestValidation : Inherits AbstractValidator(Of ParcelaShoppingRequest)

        ''' <summary>
        ''' This is a constructor of ParcelaShoppingRequestValidation class.
        ''' </summary>
        Sub New()

            ' Empresa is compared against Short literals, so the upper bound is the largest Short
            ' and the check in effect rejects only zero and negatives: 0 or -3 fails, 1 passes.
            ' Under FluentValidation's default cascade each check in a chain runs and adds its own
            ' message, so one field can report more than one failure.
            RuleFor(Function(x) x.Empresa).NotNull.WithMessage("O campo código da empresa não pode estar vazio.").InclusiveBetween(1S, 32767S).WithMessage("O campo código da empresa deve estar entre 1 e 32767.")
            ' Obra has no NotEmpty check, so an empty string passes; only null or a code longer
            ' than five characters fails, e.g. a six-character code is rejected.
            RuleFor(Function(x) x.Obra).NotNull().WithMessage("O campo código da obra não pode estar vazio.").MaximumLength(5).WithMessage("O campo código da obra deve possuir no máximo 5 caracteres.")
            ' The range from 1 to Integer.MaxValue amounts to requiring a positive sale number; 0
            ' or any negative fails.
            RuleFor(Function(x) x.Numero).NotNull().WithMessage("O campo número da venda não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O campo número da venda deve estar entre 1 e 2.147.483.647")
            ' NotEmpty goes beyond NotNull by rejecting empty and whitespace-only text, so "" or "
            ' " fails with the "em branco" message; the length cap allows at most three
            ' characters.
            RuleFor(Function(x) x.TipoParcela).NotNull().WithMessage("O campo tipo da parcela não pode estar vazio.").NotEmpty().WithMessage("O campo tipo da parcela não pode estar em branco.").MaximumLength(3).WithMessage("O campo tipo da parcela deve possuir no máximo 3 caracteres.")
            ' Must accepts only the two named SimNao members, and any other value held in the enum
            ' fails. `Or` evaluates both comparisons, which has no effect here since neither has
            ' side effects. ParcelaRecebida also drives most of the conditional groups below.
            RuleFor(Function(x) x.ParcelaRecebida).NotNull().WithMessage("O campo parcela recebida não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo parcela recebida deve ser: 0 - Não ou 1 - Sim.")
            ' For a date field NotEmpty also rejects the type's default value, so a DataVencimento
            ' left at its initial value fails even though it is not null.
            RuleFor(Function(y) y.DataVencimento).NotNull().WithMessage("O campo data de vencimento não pode estar vazio.").NotEmpty().WithMessage("O campo data de vencimento não pode estar em branco.")

            ' Each When wraps one rule and tests ParcelaRecebida on every request validated; when
            ' the installment is not marked received, the receipt amounts and dates are skipped
            ' entirely, so they may be null or negative without error. Example: ParcelaRecebida =
            ' Nao with ValorJurosContrato = -10 gives no message, while Sim with the same value
            ' fails GreaterThanOrEqualTo.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(x) x.ValorJurosContrato).NotNull().WithMessage("O campo valor juros contrato não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor juros contrato deve ser maior ou igual a 0.")
                                                                               End Sub)



            ' Same gate as above: a received installment must carry a correction value that is
            ' present and not negative, with zero allowed.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorCorrecao).NotNull().WithMessage("O campo valor correção não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor correção deve ser maior ou igual a 0.")
                                                                               End Sub)


            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorMulta).NotNull().WithMessage("O campo valor multa não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor multa deve ser maior ou igual a 0.")
                                                                               End Sub)


            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorCorrecaoAtraso).NotNull().WithMessage("O campo valor correção atraso não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor correção atraso deve ser maior ou igual a 0.")
                                                                               End Sub)

            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorJurosAtraso).NotNull().WithMessage("O campo valor juros atraso não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor juros atraso deve ser maior ou igual a 0.")
                                                                               End Sub)

            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorDesconto).NotNull().WithMessage("O campo valor desconto não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor desconto deve ser maior ou igual a 0.")
                                                                               End Sub)

            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorAcrescimo).NotNull().WithMessage("O campo valor acréscimo não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor acréscimo deve ser maior ou igual a 0.")
                                                                               End Sub)

            ' Received installments need a receipt date; NotEmpty rejects a default date here in
            ' the same way as for DataVencimento.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.DataRecebimento).NotNull().WithMessage("O campo data de recebimento não pode estar vazio.").NotEmpty().WithMessage("O campo data de recebimento não pode estar em branco.")
                                                                               End Sub)


            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.DataCalculoReajuste).NotNull().WithMessage("O campo data calculo reajuste não pode estar vazio.").NotEmpty().WithMessage("O campo data calculo reajuste não pode estar em branco.")
                                                                               End Sub)


            ' The received amount may be zero but not negative, and it is checked only under the
            ' received gate.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorRecebimento).NotNull().WithMessage("O campo valor recebimento não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor recebimento deve ser maior ou igual a 0.")
                                                                               End Sub)

            ' Depositado is checked for a valid yes/no value only when the installment is
            ' received; with ParcelaRecebida = Nao any Depositado value passes, and the deposit
            ' group below is skipped too because its predicate also needs ParcelaRecebida = Sim.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.Depositado).NotNull().WithMessage("O campo depositado não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo depositado deve ser: 0 - Não ou 1 - Sim.")
                                                                               End Sub)

            ' The deposit group requires both flags to be Sim, and `And` evaluates both
            ' comparisons. Example: Sim and Nao skips the bank, account, date and Conciliado
            ' rules; Sim and Sim demands a bank code greater than the Short 0, so 0 fails.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim And x.Depositado = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                                                                   RuleFor(Function(y) y.BancoDeposito).NotNull.WithMessage("O campo banco deposito não pode estar vazio.").GreaterThan(0S).WithMessage("O campo banco deposito deve ser maior que 0.")
                                                                                                                               End Sub)

            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim And x.Depositado = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                                                                   ' ContaDeposito must be present and not blank or
                                                                                                                                   ' whitespace; no length limit is applied here.
                                                                                                                                   RuleFor(Function(y) y.ContaDeposito).NotNull.WithMessage("O campo conta de deposito não pode estar vazio.").NotEmpty.WithMessage("O campo conta de deposito não pode estar em branco.")
                                                                                                                               End Sub)

            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim And x.Depositado = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                                                                   RuleFor(Function(y) y.DataDeposito).NotNull().WithMessage("O campo data de deposito não pode estar vazio.").NotEmpty().WithMessage("O campo data de deposito não pode estar em branco.")
                                                                                                                               End Sub)

            ' Conciliado is validated only inside the deposit group, so its value on an
            ' undeposited installment is never checked.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim And x.Depositado = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                                                                   RuleFor(Function(y) y.Conciliado).NotNull().WithMessage("O campo conciliado não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo conciliado deve ser: 0 - Não ou 1 - Sim.")
                                                                                                                               End Sub)

            ' The deepest level of the chain: DataConciliacao is required only when
            ' ParcelaRecebida, Depositado and Conciliado are all Sim; if any one is Nao the date
            ' is not checked.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim And x.Depositado = EnumeradoresVenda.SimNao.Sim And x.Conciliado = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                                                                                                             RuleFor(Function(y) y.DataConciliacao).NotNull().WithMessage("O campo data de conciliação não pode estar vazio.").NotEmpty().WithMessage("O campo data de conciliação não pode estar em branco.")
                                                                                                                                                                         End Sub)

            ' The conditional discount follows the received gate although it is declared after the
            ' deposit group; declaration order only sets the order of messages in the result.
            [When](Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim, Sub()
                                                                                   RuleFor(Function(y) y.ValorDescontoCondicional).NotNull().WithMessage("O campo valor desconto condicional não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo valor desconto condicional deve ser maior ou igual a 0.")
                                                                               End Sub)


            ' From here the rules apply again to every request. The 0D literal is a Decimal, so
            ' ValorPrincipal is compared as Decimal and zero is accepted.
            RuleFor(Function(y) y.ValorPrincipal).NotNull().WithMessage("O campo valor principal não pode estar vazio.").GreaterThanOrEqualTo(0D).WithMessage("O campo valor de principal deve ser maior ou igual a 0.")
            ' TaxaPrimeiroJuros has no NotNull rule; the check only rejects negative rates, e.g.
            ' -0.01 fails and 0 passes.
            RuleFor(Function(x) x.TaxaPrimeiroJuros).GreaterThanOrEqualTo(0.0R).WithMessage("O campo taxa de primeiro juros deve ser maior ou igual a 0.")
            ' FrequenciaVencimento must be non-blank text of at most five characters.
            RuleFor(Function(x) x.FrequenciaVencimento).NotNull().WithMessage("O campo freqüência de vencimento não pode estar vazio.").NotEmpty().WithMessage("o campo freqüência de vencimento não pode estar em branco.").MaximumLength(5).WithMessage("o campo freqüência de vencimento deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.IndiceReajuste).NotNull().WithMessage("O campo indice de reajuste não pode estar vazio.").NotEmpty().WithMessage("O campo indice de reajuste não pode estar em branco.").MaximumLength(5).WithMessage("O campo indice de reajuste deve possuir no máximo 5 caracteres.")
            ' Only the four listed TipoDeAmortizacao members pass; any other value held in the
            ' enum fails the Must.
            RuleFor(Function(x) x.Amortizacao).NotNull().WithMessage("O campo amortização  não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.TipoDeAmortizacao.Gradiente Or c = EnumeradoresVenda.TipoDeAmortizacao.Price Or c = EnumeradoresVenda.TipoDeAmortizacao.SAC Or c = EnumeradoresVenda.TipoDeAmortizacao.Simples).WithMessage("A amortização no modelo de vendas deve ser: 0 - Gradiente, 1 - Price, 2 - SAC ou 3 - Simples.")
            ' BeginEndPrice is limited to the two ReferenciaDeAmortizacao members, TipoBegin and
            ' TipoEnd.
            RuleFor(Function(x) x.BeginEndPrice).NotNull().WithMessage("O campo BeginEndPrice não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.ReferenciaDeAmortizacao.TipoBegin Or c = EnumeradoresVenda.ReferenciaDeAmortizacao.TipoEnd).WithMessage("O campo BeginEndPrice deve ser: 0 - Begin ou 1 - End.")
            RuleFor(Function(x) x.DataInicioReajuste).NotNull().WithMessage("O campo data de inicio de reajuste não pode estar vazio.").NotEmpty().WithMessage("O campo data de inicio reajuste não pode estar em branco.")
            RuleFor(Function(x) x.DataInicioPrimeiroJuros).NotNull().WithMessage("O campo data de inicio do primeiro juros não pode estar vazio.").NotEmpty().WithMessage("O campo data de inicio do primeiro juros não pode estar em branco.")
            ' The group count must fall from 1 to 32767, so a group of 0 installments or one of
            ' 40000 fails.
            RuleFor(Function(x) x.TotalParcelasDoGrupoInformado).InclusiveBetween(1, 32767).WithMessage("O campo total de parcelas do grupo informado deve estar entre 1 e 32767.")
            RuleFor(Function(x) x.DataPrimeiraParcelaGrupo).NotNull().WithMessage("O campo data da primeira parcela do grupo não pode estar vazio.").NotEmpty().WithMessage("O campo data da primeira parcela do grupo não pode estar em branco.")
            ' GrupoPlanoIndexador must be strictly positive; 0 fails, unlike the amounts above
            ' where zero passes.
            RuleFor(Function(x) x.GrupoPlanoIndexador).NotNull().WithMessage("O campo grupo de plano indexador não pode estar vazio.").GreaterThan(0).WithMessage("O campo grupo de plano indexador deve ser maior que 0.")
            RuleFor(Function(x) x.CobrarJurosPrimeiroPeriodo).NotNull().WithMessage("O campo cobrar juros no primeiro período não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar juros no primeiro período deve ser: 0 - Não ou 1 - Sim.")
            ' As with Numero, the range reduces to requiring a positive value.
            RuleFor(Function(x) x.PadraoCobranca).InclusiveBetween(1, Integer.MaxValue).WithMessage("O campo padrão de cobrança deve estar entre 1 e 2.147.483.647")
            RuleFor(Function(x) x.ValorResiduo).GreaterThanOrEqualTo(0D).WithMessage("O campo valor de resíduo deve ser maior ou igual a  0.")
            ' TaxaSegundoJuros may be zero, and that exact zero is what the next condition tests
            ' to decide whether a start date is needed.
            RuleFor(Function(x) x.TaxaSegundoJuros).GreaterThanOrEqualTo(0.0R).WithMessage("O campo taxa de segundo juros deve ser maior ou igual a 0.")

            ' The predicate uses exact inequality with 0.0R, so any non-zero rate, whether 0.0001
            ' or a negative one already rejected above, makes DataInicioSegundoJuros required;
            ' only exactly 0 skips the date check.
            [When](Function(x) x.TaxaSegundoJuros <> 0.0R, Sub()
                                                             RuleFor(Function(y) y.DataInicioSegundoJuros).NotNull().WithMessage("O campo data de inicio do segundo juros não pode estar vazio.").NotEmpty().WithMessage("O campo data de inicio do segundo juros não pode estar em branco.")
                                                         End Sub)

            ' The cost-charging flags that follow share the yes/no rule, each accepting only
            ' SimNao.Nao or SimNao.Sim.
            RuleFor(Function(x) x.CobrarCorrecaoCusta).NotNull().WithMessage("O campo cobrar correção custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar correção custa deve ser: 0 - Não ou 1 - Sim.")
            RuleFor(Function(x) x.CobrarImpostoCusta).NotNull().WithMessage("O campo cobrar imposto custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar imposto custa deve ser: 0 - Não ou 1 - Sim.")
            RuleFor(Function(x) x.CobrarJurosAtrasoCusta).NotNull().WithMessage("O campo cobrar juros por atraso custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar juros por atraso custa deve ser: 0 - Não ou 1 - Sim.")
            RuleFor(Function(x) x.CobrarMultaCusta).NotNull().WithMessage("O campo cobrar multa custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar multa custa deve ser: 0 - Não ou 1 - Sim.")
            RuleFor(Function(x) x.CobrarTaxaAdministracaoCusta).NotNull().WithMessage("O campo cobrar taxa de administração custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar taxa de administração custa deve ser: 0 - Não ou 1 - Sim.")
            ' The lower bound here is 0, so a TipoDaCusta of 0 passes and only negatives fail.
            RuleFor(Function(x) x.TipoDaCusta).InclusiveBetween(0, Integer.MaxValue).WithMessage("O campo tipo da custa deve estar entre 1 e 2.147.483.647")
            ' Only null is rejected; an empty observation text is allowed.
            RuleFor(Function(x) x.ObservacaoCusta).NotNull().WithMessage("O campo observação custa não pode ser nulo.")
            ' OrigemCusta accepts only the Obra or Administracao members.
            RuleFor(Function(x) x.OrigemCusta).NotNull().WithMessage("O campo origem custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.OrigemCusta.Obra Or c = EnumeradoresVenda.OrigemCusta.Administracao).WithMessage("O campo origem custa deve ser: 0 - Obra ou 1 - Administração.")
            RuleFor(Function(x) x.RepassarValorLocadorCusta).NotNull().WithMessage("O campo repassar valor locador custa não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo repassar valor locador custa deve ser: 0 - Não ou 1 - Sim.")
            ' The two checks overlap: a negative value fails both and yields two messages under
            ' the default cascade, while 1000 fails only the range check. Example: -1 reports both
            ' texts, 999 passes.
            RuleFor(Function(x) x.DiasCarenciaMultaJurosAtraso).GreaterThanOrEqualTo(0).WithMessage("O campo carência de multa por atraso deve ser maior ou igual a 0.").InclusiveBetween(0, 999).WithMessage("O campo carência de multa por atraso deve estar entre 0 e 999.")
            RuleFor(Function(x) x.DiasCarenciaCorrecaoAtraso).GreaterThanOrEqualTo(0).WithMessage("O campo carência de correção por atraso deve ser maior ou igual a 0.").InclusiveBetween(0, 999).WithMessage("O campo carência de correção por atraso deve estar entre 0 e 999.")
            RuleFor(Function(x) x.CobrarJurosProRata).NotNull().WithMessage("O campo cobrar juros pro rata não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar juros pro rata deve ser: 0 - Não ou 1 - Sim.")
            ' TipoSeguro accepts only the MIP or DFI members of TipoDeSeguro.
            RuleFor(Function(x) x.TipoSeguro).NotNull().WithMessage("O campo tipo seguro não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.TipoDeSeguro.MIP Or c = EnumeradoresVenda.TipoDeSeguro.DFI).WithMessage("O campo tipo seguro deve ser: 0 - MIP ou 1 - DFI.")
            RuleFor(Function(x) x.CobrarJurosProRataPrimeiroMes).NotNull().WithMessage("O campo cobrar juros pro rata primeiro mês não pode estar vazio.").Must(Function(c) c = EnumeradoresVenda.SimNao.Nao Or c = EnumeradoresVenda.SimNao.Sim).WithMessage("O campo cobrar juros pro rata primeiro mês deve ser: 0 - Não ou 1 - Sim.")
            ' The rental period start date is required on every request, unlike the receipt dates,
            ' and NotEmpty rejects a default date here as well.
            RuleFor(Function(x) x.DataInicioPeriodoAluguel).NotNull().WithMessage("O campo data de inicio periodo aluguel não pode estar vazio.").NotEmpty().WithMessage("O campo data de inicio periodo aluguel não pode estar em branco.")

        End Sub

    End Class


End Namespace
