' Validates one installment-parameter entry of a sales model (PropostaParamModeloVenda) with
' FluentValidation. Every rule is registered in the constructor, so the jurosAnual value given
' there fixes which rules an instance applies. Each per-field chain uses StopOnFirstFailure, so it
' reports only its first failing check. Cross-field rules are added through When blocks over the
' whole object, and they run alongside the per-field chains.
Imports FluentValidation
Imports UAUApi.Models.ModeloVenda

Namespace UAUApi.Models.Proposta
    Public Class PropostaParamModeloParcelasRequestValidation
        Inherits AbstractValidator(Of PropostaParamModeloVenda)

        ''' <summary>
        ''' When jurosAnual is 1, stricter rules are added for amortizacao and cobrarJurosProRata.
        ''' Any other value keeps only the base rules.
        ''' </summary>
        Public Sub New(jurosAnual As Byte)

            ' StopOnFirstFailure lets a null value produce only the "vazio" message and not the
            ' "maior que 0" message as well.
            RuleFor(Function(x) x.numParametro) _
               .Cascade(CascadeMode.StopOnFirstFailure) _
               .NotNull().WithMessage("O número de parâmetro no modelo de vendas não pode estar vazio.") _
               .GreaterThan(0) _
               .WithMessage("O número de parâmetro no modelo de vendas deve ser maior que 0.")

            ' The chain separates three cases: null gives "vazio", an empty string gives "em
            ' branco", and "ABCD" (4 characters) passes both and fails the 3-character limit.
            RuleFor(Function(x) x.tipoParcela) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O tipo das parcelas no modelo de vendas não pode estar vazio.") _
                .NotEmpty().WithMessage("O tipo das parcelas no modelo de vendas não pode estar em branco.") _
                .MaximumLength(3) _
                .WithMessage("O tipo das parcelas no modelo de vendas deve possuir no máximo 3 caracteres.")

            RuleFor(Function(x) x.numParcela) _
               .Cascade(CascadeMode.StopOnFirstFailure) _
               .NotNull().WithMessage("O número de parcelas no modelo de vendas não pode estar vazio.") _
               .GreaterThan(0) _
               .WithMessage("O número de parcelas no modelo de vendas deve ser maior que 0.")

            RuleFor(Function(x) x.valorParcela) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O valor das parcelas no modelo de vendas não pode estar vazio.")

            ' The length limit is 5 here and for reajuste, against 3 for tipoParcela.
            RuleFor(Function(x) x.frequencia) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("A freqüência no modelo de vendas não pode estar vazio.") _
                .NotEmpty().WithMessage("A freqüência no modelo de vendas não pode estar em branco.") _
                .MaximumLength(5) _
                .WithMessage("A freqüência no modelo de vendas deve possuir no máximo 5 caracteres.")

            RuleFor(Function(x) x.reajuste) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("O reajuste no modelo de vendas não pode estar vazio.") _
                .NotEmpty().WithMessage("O reajuste no modelo de vendas não pode estar em branco.") _
                .MaximumLength(5) _
                .WithMessage("O reajuste no modelo de vendas deve possuir no máximo 5 caracteres.")

            ' This accepts the four codes 0 to 3, which the message names as Gradiente, Price, SAC
            ' and Simples.
            RuleFor(Function(x) x.amortizacao) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("A amortização no modelo de vendas não pode estar vazio.") _
                .Must(Function(c) c = 0 Or c = 1 Or c = 2 Or c = 3) _
                .WithMessage("A amortização no modelo de vendas deve ser: 0 - Gradiente, 1 - Price, 2 - SAC ou 3 - Simples.")

            If jurosAnual = 1 Then
                ' This chain is separate from the one above, and both run. With jurosAnual = 1, a
                ' value of 1 fails only this rule, while a value of 5 fails both and yields two
                ' messages.
                RuleFor(Function(x) x.amortizacao) _
                    .Cascade(CascadeMode.StopOnFirstFailure) _
                    .NotNull().WithMessage("A amortização no modelo da proposta não pode estar vazia.") _
                    .Must(Function(c) c = 0 Or c = 3) _
                    .WithMessage("A amortização no modelo da proposta deve ser: 0 - Gradiente ou 3 - Simples. Pois estão sendo cobrados juros anuais.")
            End If

            RuleFor(Function(x) x.beginEnd) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("A opção BeginEnd no modelo de vendas não pode estar vazia.") _
                .Must(Function(c) c = 0 Or c = 1) _
                .WithMessage("A opção BeginEnd no modelo de vendas deve ser: 0 - Begin ou 1 - End.")

            ' This is a cross-field rule on the whole object. Any amortizacao other than 1 (Price)
            ' requires beginEnd = 1. For example, amortizacao 2 with beginEnd 0 fails, and
            ' amortizacao 1 with beginEnd 0 passes.
            [When](Function(x) x.amortizacao <> 1, (
                    Sub()
                        RuleFor(Function(c) c) _
                            .Must(Function(z) z.beginEnd = 1).WithMessage("Para amortizações Gradiente, Simples e SAC, o campo beginEnd deve ser preenchido com 1.")
                    End Sub
                ))

            ' The chain rejects both null and the type's empty value, and each case has its own
            ' message.
            RuleFor(Function(x) x.dataJuros) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("A data de inicio dos juros no modelo de vendas não pode estar vazio.") _
                .NotEmpty().WithMessage("A data de inicio dos juros no modelo de vendas não pode estar em branco.")


            RuleFor(Function(x) x.dataReajuste) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull().WithMessage("A data de reajuste no modelo de vendas não pode estar vazia.") _
                .NotEmpty().WithMessage("A data de reajuste no modelo de vendas não pode estar em branco.")

            ' Only 0 and 1 are accepted here. The When block below narrows this further for some
            ' amortization types.
            RuleFor(Function(x) x.JurosComJuros) _
                    .Cascade(CascadeMode.StopOnFirstFailure) _
                    .NotNull().WithMessage("A opção jurosComJuros no modelo de vendas não pode estar vazia.") _
                    .Must(Function(c) c = 0 Or c = 1) _
                    .WithMessage("A opção jurosComJuros no modelo de vendas deve ser: 0 - Não ou 1 - Sim.")


            ' Gradiente (0) and Simples (3) must have JurosComJuros = 0. Price and SAC may use
            ' either value.
            [When](Function(x) x.amortizacao = 0 Or x.amortizacao = 3, (
                    Sub()
                        RuleFor(Function(c) c) _
                            .Must(Function(z) z.JurosComJuros = 0).WithMessage("O campo jurosComJuros deve ser igual a 0.")
                    End Sub
                ))


            ' 0 marks a percentage and 1 marks an amount, according to the message.
            RuleFor(Function(x) x.tipoValor) _
                   .Cascade(CascadeMode.StopOnFirstFailure) _
                   .NotNull().WithMessage("O tipo de valor das parcelas no modelo de vendas não pode estar vazio.") _
                   .Must(Function(c) c = 0 Or c = 1) _
                   .WithMessage("O tipo do valor da parcela deve ser:0 - percentual, 1 - valor.")

            ' Because of the cascade, -1 reports only the "maior ou igual a 0" message. 1000
            ' passes that check and then fails the 0–999 range.
            RuleFor(Function(x) x.carenciaAtraso) _
                    .Cascade(CascadeMode.StopOnFirstFailure) _
                    .GreaterThanOrEqualTo(0).WithMessage("A quantia de dias da carência de atraso deve ser maior ou igual a 0.") _
                    .InclusiveBetween(0, 999).WithMessage("A quantia de dias da carência de atraso deve estar entre 0 e 999.")

            ' The checks and limits are the same as for carenciaAtraso, with their own messages.
            RuleFor(Function(x) x.carenciaAtrasoCorrecao) _
                   .Cascade(CascadeMode.StopOnFirstFailure) _
                   .GreaterThanOrEqualTo(0).WithMessage("A quantidade de dias em atraso deve ser maior ou igual a 0.") _
                   .InclusiveBetween(0, 999).WithMessage("A quantidade de dias em atraso deve estar entre 0 e 999.")

            RuleFor(Function(x) x.cobrarJurosProRata) _
                    .Cascade(CascadeMode.StopOnFirstFailure) _
                    .NotNull().WithMessage("A opção de cobrar juros pró-rata no modelo de vendas não pode estar vazio.") _
                    .Must(Function(c) c = 0 Or c = 1) _
                    .WithMessage("A opção de cobrar juros pró-rata no modelo de vendas deve ser: 0 - Não ou 1 - Sim.")

            If jurosAnual = 1 Then
                ' This is added only when jurosAnual is 1 and runs next to the 0/1 chain above. A
                ' value of 1 then fails here even though the chain above accepts it.
                RuleFor(Function(x) x.cobrarJurosProRata) _
                    .Cascade(CascadeMode.StopOnFirstFailure) _
                    .Must(Function(c) c = 0) _
                    .WithMessage("A opção de cobrar juros pró-rata no param. modelo de parcelas deve ser 0, pois estão sendo cobrados juros anuais.")
            End If

            ' SAC also forces cobrarJurosProRata to 0. With jurosAnual = 1, amortizacao = 2 and
            ' cobrarJurosProRata = 1, there are two separate messages.
            [When](Function(x) x.amortizacao = 2, (
                Sub()
                    RuleFor(Function(c) c) _
                        .Must(Function(z) z.cobrarJurosProRata = 0).WithMessage("Quando a amortização da parcela for igual a 2 (SAC), o campo cobrarJurosProRata deve ser igual a 0.")
                End Sub
            ))

            RuleFor(Function(x) x.cobrarJurosProRataPrimeiroMes) _
                   .Cascade(CascadeMode.StopOnFirstFailure) _
                   .NotNull().WithMessage("A opção de cobrar juros pró-rata no primeiro mês no modelo de vendas não pode estar vazio.") _
                   .Must(Function(c) c = 0 Or c = 1) _
                   .WithMessage("A opção de cobrar juros pró-rata no primeiro mês no modelo de vendas deve ser: 0 - Não ou 1 - Sim.")

            ' The three accepted codes are previous month, current month and generation month, as
            ' the message lists them.
            RuleFor(Function(x) x.competencia) _
                   .Cascade(CascadeMode.StopOnFirstFailure) _
                   .NotNull().WithMessage("A competência no modelo de vendas não pode estar vazia.") _
                    .Must(Function(c) c = 0 Or c = 1 Or c = 2) _
                    .WithMessage("A competência no modelo de vendas deve ser: 0 - Mês anterior, 1 - Mês atual ou 2 - Mês de geração.")

            ' A dataSegundoJuros value requires a positive percentualSegundoJuros. This block and
            ' the next enforce the pairing in both directions and share one message, so the user
            ' sees the same text whichever field is missing.
            [When](Function(x) x.dataSegundoJuros.HasValue, (
               Sub()
                   RuleFor(Function(c) c).Must(Function(z) z.percentualSegundoJuros > 0 And z.percentualSegundoJuros.HasValue) _
                       .WithMessage("Ao informar a propriedade percentualSegundoJuros ou a propriedade dataSegundoJuros, " &
                                   "ambas serão obrigatórias em propostaParamParcelas e propostaParamModeloParcelas")
               End Sub
            ))

            ' A positive percentage requires a date. A percentage of 0 or none, with no date,
            ' passes both blocks.
            [When](Function(x) x.percentualSegundoJuros > 0 And x.percentualSegundoJuros.HasValue, (
                Sub()
                    RuleFor(Function(c) c).Must(Function(z) z.dataSegundoJuros.HasValue) _
                            .WithMessage("Ao informar a propriedade percentualSegundoJuros ou a propriedade dataSegundoJuros, " &
                                        "ambas serão obrigatórias em propostaParamParcelas e propostaParamModeloParcelas")
                End Sub
            ))
        End Sub
    End Class
End Namespace
