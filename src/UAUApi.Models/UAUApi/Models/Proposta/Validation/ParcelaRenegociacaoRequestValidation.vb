' Validates one installment of a renegotiation request with FluentValidation rules, all registered
' in the constructor and run together when the validator executes. Most numeric checks pass the
' whole request to ValidarValor, which accepts a missing value and otherwise enforces a lower
' bound. Flag-like fields are checked against small allowed-value lists captured by their rules.
' The second-interest check delegates to DadosSegundoJurosPreenchidos, which requires its two
' fields to be either both absent or both present.
Imports System.Collections.Generic
Imports FluentValidation

Namespace UAUApi.Models.Proposta.Validation
    Public Class ParcelaRenegociacaoRequestValidation
        Inherits AbstractValidator(Of ParcelaRenegociacaoRequest)


        Public Sub New()
            RuleFor(Function(c) c.Numero).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(1).WithMessage("O número da parcela [Numero] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")
            ' Length(1, 3) rejects an empty string, since its length 0 is below the minimum; a
            ' value of "ABCD" fails at length 4.
            RuleFor(Function(c) c.Tipo).Cascade(CascadeMode.StopOnFirstFailure).Length(1, 3).WithMessage("O tipo da parcela [Tipo] deve possuir no máximo 3 caracteres.")
            ' Valor is only checked when present, so a missing value passes; 0.00 fails and 0.01
            ' passes.
            RuleFor(Function(c) c).Must(Function(x) ValidarValor(x.Valor, 0.01D)).WithMessage("O valor da parcela [Valor] deve ser maior ou igual a 0,01.")
            ' WithMessage attaches only to Length, so the custom text appears for values longer
            ' than 5 characters. An empty string fails NotEqual first and, with
            ' StopOnFirstFailure, reports that validator's default message instead.
            RuleFor(Function(c) c.IdxReaj).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 5).WithMessage("O índice de reajuste da parcela [IdxReaj] deve ter no máximo 5 caracteres.")
            RuleFor(Function(c) c.Frequencia).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 5).WithMessage("A frequência de vencimento [Frequencia] deve ter no máximo 5 caracteres.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) ValidarValor(x.TxJuros, 0)).WithMessage("A taxa de 1º juros [PorcJuros] deve ter valor numérico.")
            ' Fails when exactly one of DataSegJuros and TxSegJuros is given, when the date equals
            ' DateTime.MinValue, or when the rate is negative.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.DadosSegundoJurosPreenchidos(x.DataSegJuros, x.TxSegJuros)).WithMessage("Ao informar a 2ª taxa de juros contratuais [PorcSegJuros], deverá informar também a data de início de cobrança da 2ª taxa [DataSegJuros]")
            ' The integer minimums here and below are widened to Decimal for ValidarValor, so 0
            ' fails and 1 passes, while a missing value passes.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.GrupoIdx, 1)).WithMessage("O número do plano indexador [GrupoIdx] deve ser numérico e maior que zero.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.NumGrupo, 1)).WithMessage("O número do grupo da parcela [NumGrupo] deve ser numérico e maior que zero.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.TotalParcGrupo, 1)).WithMessage("O total de parcelas no grupo da parcela [TotParcGrupo] deve ser numérico e maior que zero.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.CarenciaAtraso, 0)).WithMessage("Dias de carência para multa e juros por atraso [CarenciaAtraso] deve ser numérico e maior ou igual zero.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.CarenciaAtrasoCorrecao, 0)).WithMessage("Dias de carência para cobrar correção atraso [CarenciaAtrasoCorrecao] deve ser numérico e maior ou igual zero.")

            Dim amortizacao As New List(Of Byte?) : amortizacao = New List(Of Byte?) From {0, 1, 2, 3}
            ' The When clause skips the rule for 0 to 3, and Must then passes only a missing
            ' value. So 4 is rejected, while a missing value passes because the list holds no
            ' missing entry.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsNothing(x.Amortizacao)).When(Function(x) Not amortizacao.Contains(x.Amortizacao)).WithMessage("Valores válidos para a amortização da parcela [Amortizacao] são [0]-Gradiente, [1]-PRICE, [2]-SAC ou [3]-simples].")
            ' The single list is captured by all four yes/no rules below, so it must stay limited
            ' to 0 and 1 for each of them.
            Dim lista01 As New List(Of Byte?) : lista01 = New List(Of Byte?) From {0, 1}
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsNothing(x.DtJurosComJuros)).When(Function(x) Not lista01.Contains(x.DtJurosComJuros)).WithMessage("Os valores válidos para o campo Cobrar juros no mês/dia [DtJurosComJuros] são [1]-Sim [0]-Não.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsNothing(x.BeginEnd)).When(Function(x) Not lista01.Contains(x.BeginEnd)).WithMessage("Os valores válidos para o campo Begin/End da amortização [BeginEnd] são [1]-Sim [0]-Não.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsNothing(x.CobrarJurosProRata)).When(Function(x) Not lista01.Contains(x.CobrarJurosProRata)).WithMessage("Os valores válidos para o campo Cobrar juros pró-rata [CobrarJurosProRata] são [1]-Sim [0]-Não.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsNothing(x.CobrarJurosProRataPrimeiroMes)).When(Function(x) Not lista01.Contains(x.CobrarJurosProRataPrimeiroMes)).WithMessage("Os valores válidos para o campo Cobrar juros pró-rata 1º mês [CobrarJurosProRataPrimeiroMes] são [1]-Sim [0]-Não.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.TotalParc, 1)).WithMessage("O campo total de parcelas [TotalParc] quando preenchido deve ser maior ou igual a 1.")
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) Me.ValidarValor(x.MeioPreferencialRecebimento, 1)).WithMessage("O campo meio preferencial de recebimento [MeioPreferencialRecebimento] deve quando preenchido deve ser maior ou igual a 1.")

        End Sub

        ''' <summary>
        ''' VB's And binds tighter than OrElse, so the expression is (both missing) OrElse (date set
        ''' and not MinValue, And rate set and at least 0). For example, a date with no rate gives
        ''' False.
        ''' </summary>
        Private Function DadosSegundoJurosPreenchidos(dataInicio As DateTime?, porcentagem As Decimal?) As Boolean
            Return IsNothing(dataInicio) And IsNothing(porcentagem) _
                  OrElse ((Not IsNothing(dataInicio) AndAlso dataInicio <> DateTime.MinValue) _
                      And (Not IsNothing(porcentagem) AndAlso porcentagem >= 0))
        End Function
        ''' <summary>
        ''' A missing value is always accepted. Every caller in this class passes a non-missing
        ''' minimum, so the comparison yields a definite result.
        ''' </summary>
        Private Function ValidarValor(valor As Decimal?, valorMinimo As Decimal?) As Boolean
            If IsNothing(valor) Then
                Return True
            Else
                Return valor >= valorMinimo
            End If
        End Function
    End Class
End Namespace
