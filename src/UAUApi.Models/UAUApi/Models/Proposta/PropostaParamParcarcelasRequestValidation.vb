' Validates one propostaParametroParcelas installment parameter with FluentValidation; every rule
' is registered in the constructor, so a validator instance keeps the jurosAnual value it was
' built with. Most property rules use StopOnFirstFailure, so a field reports only its first
' failing check. Several fields get more than one independent rule, and their failures add up.
' When blocks add cross-field conditions, and jurosAnual = 1 adds stricter amortization and
' pro-rata rules on top of the general ones.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
    Public Class PropostaParamParcarcelasRequestValidation
        Inherits AbstractValidator(Of propostaParametroParcelas)

        ''' <summary>
        ''' Only the value 1 for jurosAnual changes behaviour; any other byte skips the two extra
        ''' rules below.
        ''' </summary>
        Public Sub New(ByVal jurosAnual As Byte)
            ' Because of StopOnFirstFailure, a null NumParametro yields only the "vazio" message
            ' and GreaterThan is not evaluated.
            RuleFor(Function(x) x.NumParametro).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número de parâmetro no modelo da proposta não pode estar vazio.").GreaterThan(CShort(0)).WithMessage("O número de parâmetro no modelo da proposta deve ser maior que 0.")
            ' MaximumLength counts characters, so "ABC" passes and "ABCD" fails; an empty string
            ' stops at NotEmpty before the length check.
            RuleFor(Function(x) x.tipoParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo das parcelas no modelo da proposta não pode estar vazio.").NotEmpty().WithMessage("O tipo das parcelas no modelo da proposta não pode estar em branco.").MaximumLength(3).WithMessage("O tipo das parcelas no modelo da proposta deve possuir no máximo 3 caracteres.")
            RuleFor(Function(x) x.numParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número de parcelas no modelo da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O número de parcelas no modelo da proposta deve ser maior que 0.")
            RuleFor(Function(x) x.valorParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O valor das parcelas no modelo da proposta não pode estar vazio.").GreaterThan(CDbl(0)).WithMessage("O valor das parcelas no modelo da proposta deve ser maior que 0.")
            RuleFor(Function(x) x.juros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O percentual da 1º taxa de juros no modelo da proposta não pode estar vazio.").GreaterThanOrEqualTo(CDbl(0)).WithMessage("O percentual da 1º taxa de juros no modelo da proposta deve ser maior ou igual a 0.")
            RuleFor(Function(x) x.frequencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A freqüência no modelo da proposta não pode estar vazio.").NotEmpty().WithMessage("A freqüência no modelo da proposta não pode estar em branco.").MaximumLength(5).WithMessage("A freqüência no modelo da proposta deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.reajuste).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O reajuste no modelo da proposta não pode estar vazio.").NotEmpty().WithMessage("O reajuste no modelo da proposta não pode estar em branco.").MaximumLength(5).WithMessage("O reajuste no modelo da proposta deve possuir no máximo 5 caracteres.")
            ' This general rule accepts 0 to 3 whatever jurosAnual is; the annual-interest rule
            ' below is registered separately and does not replace it.
            RuleFor(Function(x) x.amortizacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A amortização no modelo da proposta não pode estar vazia.").Must(Function(c) c = 0 Or c = 1 Or c = 2 Or c = 3).WithMessage("A amortização no modelo da proposta deve ser: 0 - Gradiente, 1 - Price, 2 - SAC ou 3 - Simples.")
            If jurosAnual = 1 Then
                ' Both amortizacao rules run, so with jurosAnual = 1 a value of 1 passes the first
                ' and fails this one (one message), while 5 fails both (two messages).
                RuleFor(Function(x) x.amortizacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A amortização no modelo da proposta não pode estar vazia.").Must(Function(c) c = 0 Or c = 3).WithMessage("A amortização no modelo da proposta deve ser: 0 - Gradiente ou 3 - Simples. Pois estão sendo cobrados juros anuais.")
            End If
            RuleFor(Function(x) x.beginEnd).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção BeginEnd no modelo da proposta não pode estar vazia.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção BeginEnd no modelo da proposta deve ser: 0 - Begin ou 1 - End.")

            ' For every amortization other than 1 (Price), beginEnd must be 1; e.g. amortizacao 2
            ' with beginEnd 0 fails, amortizacao 1 with beginEnd 0 passes. The rule targets the
            ' whole object, so its error is not tied to the beginEnd property.
            [When](
            Function(x) x.amortizacao <> 1,
            Sub()
                RuleFor(Function(c) c).Must(Function(z) z.beginEnd = 1).WithMessage("Para amortizações Gradiente, Simples e SAC, o campo beginend deve ser preenchido com 1.")
            End Sub)

            RuleFor(Function(x) x.dataParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data das parcelas no modelo da proposta não pode estar vazia.").NotEmpty().WithMessage("A data das parcelas no modelo da proposta não pode estar em branco.")
            RuleFor(Function(x) x.dataJuros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de inicio dos juros no modelo da proposta não pode estar vazia.").NotEmpty().WithMessage("A data de inicio dos juros no modelo da proposta não pode estar em branco.")
            RuleFor(Function(x) x.dataReajuste).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de reajuste no modelo da proposta não pode estar vazio.").NotEmpty().WithMessage("A data de reajuste no modelo da proposta não pode estar em branco.")
            RuleFor(Function(x) x.jurosComJuros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção jurosComJuros no modelo da proposta não pode estar vazia.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção jurosComJuros no modelo da proposta deve ser:  0 - Não ou 1 - Sim.")
            If jurosAnual = 1 Then
                ' Adds to the general 0/1 check on cobrarJurosProRata further down: with
                ' jurosAnual = 1, a value of 1 passes that check but fails this one.
                RuleFor(Function(x) x.cobrarJurosProRata).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c = 0).WithMessage("A opção de cobrar juros pró-rata no param. de parcelas deve ser 0, pois estão sendo cobrados juros anuais.")
            End If
            ' Gradiente (0) and Simples (3) force jurosComJuros to 0 on top of the 0/1 check
            ' above, so amortizacao 3 with jurosComJuros 1 fails here only.
            [When](
           Function(x) x.amortizacao = 0 Or x.amortizacao = 3,
           Sub()
               RuleFor(Function(c) c).Must(Function(z) z.jurosComJuros = 0).WithMessage("O campo jurosComJuros deve ser igual a 0.")
           End Sub)

            RuleFor(Function(x) x.planoIndexParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O grupo de plano indexador no modelo da proposta não pode estar vazio.").GreaterThan(CShort(0)).WithMessage("O grupo de plano indexador no modelo da proposta deve ser maior que 0.")
            RuleFor(Function(x) x.tipoValor).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de valor das parcelas no modelo da proposta não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O tipo de valor das parcelas no modelo da proposta deve ser:  0 - percentual ou 1 - valor.")
            ' The cascade stops after the first failure, so -1 gets only the "maior ou igual a 0"
            ' message and 1000 gets only the range message.
            RuleFor(Function(x) x.carenciaAtraso).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("A quantia de dias da carência de atraso deve ser maior ou igual a 0.").InclusiveBetween(0, 999).WithMessage("A quantia de dias da carência de atraso deve estar entre 0 e 999.")
            RuleFor(Function(x) x.carenciaAtrasoCorrecao).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O campo carência de correção por atraso deve ser maior ou igual a 0.").InclusiveBetween(0, 999).WithMessage("O campo carência de correção por atraso deve estar entre 0 e 999.")
            RuleFor(Function(x) x.cobrarJurosProRata).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção de cobrar juros pró-rata no modelo da proposta não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção de cobrar juros pró-rata no modelo da proposta deve ser: 0 - Não ou 1 - Sim.")
            ' SAC (2) requires cobrarJurosProRata = 0, the same restriction that jurosAnual = 1
            ' imposes for every amortization.
            [When](
           Function(x) x.amortizacao = 2,
           Sub()
               RuleFor(Function(c) c).Must(Function(z) z.cobrarJurosProRata = 0).WithMessage("Quando a amortização da parcela for igual a 2 (SAC), o campo cobrarJurosProRata deve ser igual a 0.")
           End Sub)
            ' Only presence is checked here; no range or value set is enforced for this flag.
            RuleFor(Function(x) x.cobrarJurosProRataPrimeiroMes).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção de cobrar juros pró-rata no primeiro mês no modelo da proposta não pode estar vazia.")

            RuleFor(Function(x) x.competencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A competência no modelo da proposta não pode estar vazia.").Must(Function(c) c = 0 Or c = 1 Or c = 2).WithMessage("A competência no modelo da proposta deve ser: 0 - Mês anterior, 1 - Mês atual ou 2 - Mês de geração.")
            ' This block and the next make the second-interest date and percentage required
            ' together. A missing or non-positive percentage counts as absent because
            ' GetValueOrDefault gives 0; e.g. a date with a null percentage fails here.
            [When](
            Function(x) x.dataSegundoJuros.HasValue,
            Sub()
                RuleFor(Function(c) c).Must(Function(z) z.percentualSegundoJuros.GetValueOrDefault > 0).WithMessage("Ao informar a propriedade percentualSegundoJuros ou a propriedade dataSegundoJuros, ambas serão obrigatórias em propostaParamParcelas e propostaParamModeloParcelas")
            End Sub)
            ' The reverse direction: a percentage of 2.5 with no dataSegundoJuros fails. When both
            ' are absent, neither block runs.
            [When](
            Function(x) x.percentualSegundoJuros.GetValueOrDefault > 0,
            Sub()
                RuleFor(Function(c) c).Must(Function(z) z.dataSegundoJuros.HasValue).WithMessage("Ao informar a propriedade percentualSegundoJuros ou a propriedade dataSegundoJuros, ambas serão obrigatórias em propostaParamParcelas e propostaParamModeloParcelas")
            End Sub)

        End Sub

    End Class
End Namespace
