' Validates one installment of a sale renegotiation request with FluentValidation rules that are
' all declared in the constructor. String code fields are checked for length, numeric fields
' against a lower bound through ValidarValor, and small coded fields against fixed lists of
' allowed values. Most rules accept an absent (Nothing) value, so only the fields actually sent
' are constrained. The second-interest check is the exception: it fails when only one of its two
' values is supplied. The two private helpers hold the null-tolerant comparisons that the
' whole-object rules call.
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda.RenegociarVenda
    ''' <summary>
    ''' Rules are registered once per instance in the constructor. On each Validate call
    ''' FluentValidation evaluates all of them and collects every failure rather than stopping at
    ''' the first failing rule.
    ''' </summary>
    Public Class ParcelaRenegociacaoRequestValidation
        Inherits AbstractValidator(Of ParcelaRenegociacaoRequest)

        ''' <summary>
        ''' Rules are evaluated and reported in declaration order. Each RuleFor is independent of
        ''' the others, so one can be added, moved or removed without changing how the rest behave.
        ''' </summary>
        Public Sub New()

            ' Only the lower bound is enforced here, so 0 or any negative number fails with this
            ' message. There is a single validator in the chain, so the cascade setting does not
            ' change the outcome.
            RuleFor(Function(c) c.NumParc_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .GreaterThanOrEqualTo(1).WithMessage("O número da parcela [NumParc_pg] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")
            'PCLS-566
            RuleFor(Function(c) c.NumParcGer_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .GreaterThanOrEqualTo(1).WithMessage("O número da parcela geral [NumParcGer_pg] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")

            ' Length(1, 3) rejects both an empty string (length 0) and anything over 3 characters,
            ' such as "ABCD". FluentValidation's length check skips Nothing, so the field stays
            ' optional.
            RuleFor(Function(c) c.Tipo_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .Length(1, 3).WithMessage("O tipo da parcela [Tipo_pg] deve possuir no máximo 3 caracteres.")

            ' Valor_pg may be omitted, but when present it must be at least 0.01: 0.01 passes,
            ' while 0.005 and 0 fail. The rule targets the whole request and reads the property
            ' inside Must, so the message text is what names the failing field.
            RuleFor(Function(c) c) _
                .Must(Function(x) ValidarValor(x.Valor_pg, 0.01)).WithMessage("O valor da parcela [Valor_pg] deve ser maior ou igual a 0,01.")

            ' With StopOnFirstFailure, an empty string fails NotEqual and stops there, so Length
            ' never runs for it. WithMessage applies only to the validator just before it, so ""
            ' gets FluentValidation's default NotEqual message, while a six-character value gets
            ' the custom one. Nothing passes both checks.
            RuleFor(Function(c) c.IdxReaj_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 5).WithMessage("O índice de reajuste da parcela [IdxReaj_pg] deve ter no máximo 5 caracteres.")

            RuleFor(Function(c) c.ComoParc_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 5).WithMessage("A frequência de vencimento [ComoParc_pg] deve ter no máximo 5 caracteres.")

            ' Each CAP code field below follows the same pattern with a 30-character limit.
            ' Nothing is accepted, "" fails NotEqual with the default message, and 31 or more
            ' characters fail with the field's own message.
            RuleFor(Function(c) c.Cap_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30) _
                .WithMessage("O códigodo cap principal [Cap_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapAcrescimo_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30) _
                .WithMessage("O códigodo cap do acréscimo [CapAcrescimo_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapDesconto_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30) _
                .WithMessage("O códigodo cap de desconto [CapDesconto_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapDescontoCusta_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de desconto de custas [CapDescontoCusta_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapDescontoAntec_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de desconto de antecipação [CapDescontoAntec_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapCorrecao_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de correção [CapCorrecao_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapCorrecaoAtr_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de correção por atraso [CapCorrecaoAtr_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapDescontoCondicional_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de desconto condicional [CapDescontoCondicional_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapJuros_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de juros contratual [CapJuros_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapJurosAtr_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de juros por atraso [CapJurosAtr_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapMulta_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de multa [CapMulta_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapRepasse_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de repasse [CapRepasse_pg] deve ter no máximo 30 caracteres.")

            RuleFor(Function(c) c.CapTaxaBol_pg).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEqual(String.Empty) _
                .Length(1, 30).WithMessage("O códigodo cap de taxa de boleto [CapTaxaBol_pg] deve ter no máximo 30 caracteres.")

            ' A bound of 0 means JurosParc_pg only has to be non-negative when sent: 0 and 2.5
            ' pass, -1 fails.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.JurosParc_pg, 0)).WithMessage("A taxa de 1º juros [JurosParc_pg] deve ter valor numérico.")

            'PCLS-312 - inclusao do 2º juros
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) DadosSegundoJurosPreenchidos(x.DataSegJuros_pg, x.PorcSegJuros_pg)).WithMessage("Ao informar a 2ª taxa de juros contratuais [PorcSegJuros_pg], deverá informar também a data de início de cobrança da 2ª taxa [DataSegJuros_pg]")

            ' GrupoIdx_pg, GrupoParc_pg and TotParcGrupo_pg each use a minimum of 1, so 0 fails, 1
            ' passes, and Nothing is accepted by ValidarValor.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.GrupoIdx_pg, 1)).WithMessage("O número do plano indexador [GrupoIdx_pg] deve ser numérico e maior que zero.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.GrupoParc_pg, 1)).WithMessage("O número do grupo da parcela [GrupoParc_pg] deve ser numérico e maior que zero.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.TotParcGrupo_pg, 1)).WithMessage("O total de parcelas no grupo da parcela [TotParcGrupo_pg] deve ser numérico e maior que zero.")

            ' Both grace-period day counts accept 0, unlike the group counters above. Only a
            ' negative number of days fails.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.CarenciaAtraso_pg, 0)).WithMessage("Dias de carência para multa e juros por atraso [CarenciaAtraso_pg] deve ser numérico e maior ou igual zero.")

            'PCLS-301
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.CarenciaAtrasoCorrecao_pg, 0)).WithMessage("Dias de carência para cobrar correção atraso [CarenciaAtrasoCorrecao_pg] deve ser numérico e maior ou igual zero.")

            ' Allowed amortization codes. The list is captured by the lambdas of the rule below
            ' and consulted on every validation call.
            Dim lstAmortParc_pg As New List(Of Byte?)
            lstAmortParc_pg = New List(Of Byte?) From {0, 1, 2, 3}
            ' The membership test is inverted through When: a value in the list skips the rule
            ' entirely, while any other value must be Nothing. The list holds no Nothing entry, so
            ' Nothing reaches Must and passes, and 4 reaches Must and fails. Net effect: Nothing
            ' or 0 to 3 is valid.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) IsNothing(x.AmortParc_pg)) _
                .When(Function(x) Not lstAmortParc_pg.Contains(x.AmortParc_pg)) _
                 .WithMessage("Valores válidos para a amortização da parcela [AmortParc_pg] são [0]-Gradiente, [1]-PRICE, [2]-SAC ou [3]-simples].")

            ' This 0/1 list is shared by every two-option rule below, including OrigemCusta_pg and
            ' TipoSeguro_pg, whose two codes are also 0 and 1. Changing the list changes all of
            ' those rules at once.
            Dim lstGenerico01_pg As New List(Of Byte?)
            lstGenerico01_pg = New List(Of Byte?) From {0, 1}
            ' Same When/Must inversion as the amortization rule: 0, 1 and Nothing pass, and a
            ' value such as 2 fails.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) IsNothing(x.DtJurosComJuros_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.DtJurosComJuros_pg)) _
                 .WithMessage("Os valores válidos para o campo Cobrar juros no mês/dia [DtJurosComJuros_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) IsNothing(x.BeginEndParc_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.BeginEndParc_pg)) _
                .WithMessage("Os valores válidos para o campo Begin/End da amortização [BeginEndParc_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) IsNothing(x.CobrarJurosProRata_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarJurosProRata_pg)) _
                .WithMessage("Os valores válidos para o campo Cobrar juros pró-rata [CobrarJurosProRata_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) IsNothing(x.CobrarJurosProRataPrimeiroMes_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarJurosProRataPrimeiroMes_pg)) _
                .WithMessage("Os valores válidos para o campo Cobrar juros pró-rata 1º mês [CobrarJurosProRataPrimeiroMes_pg] são [1]-Sim [0]-Não.")

            ' From here on the rules have no Cascade call. Each holds a single Must, so the
            ' cascade mode would not change the result.
            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarMulta_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarMulta_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar multa [CobrarMulta_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarJurosAtr_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarJurosAtr_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar juros por atraso [CobrarJurosAtr_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarCorrecao_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarCorrecao_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar correção [CobrarCorrecao_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarTxAdm_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarTxAdm_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar taxa de administração [CobrarTxAdm_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarImposto_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarImposto_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar imposto [CobrarImposto_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.CobrarCPMF_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.CobrarCPMF_pg)) _
                .WithMessage("Os valores válidos para o campo cobrar CPMF [CobrarCPMF_pg] são [1]-Sim [0]-Não.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.OrigemCusta_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.OrigemCusta_pg)) _
                .WithMessage("Os valores válidos para o campo origem da custa [OrigemCusta_pg] são [0]-Obra [1]-Administração.")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.RepassarLocador_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.RepassarLocador_pg)) _
                .WithMessage("Os valores válidos para o campo repassar locador [RepassarLocador_pg] são [1]-Sim [0]-Não.")

            ' NumCtp_pg is checked against a range instead of a list. Nothing takes the True
            ' branch of If, reaches Must and passes. A negative value such as -1 reaches Must and
            ' fails, and 0 or more skips the rule.
            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.NumCtp_pg)) _
                .When(Function(x) If(Not IsNothing(x.NumCtp_pg), x.NumCtp_pg < 0, True)) _
                 .WithMessage("O campo tipo da custa [NumCtp_pg] (Honorários, IPTU, etc...) deve conter valores maior ou igual a '0' .")

            RuleFor(Function(c) c) _
                .Must(Function(x) IsNothing(x.TipoSeguro_pg)) _
                .When(Function(x) Not lstGenerico01_pg.Contains(x.TipoSeguro_pg)) _
                .WithMessage("Os valores válidos para o campo tipo de seguro [TipoSeguro_pg] são [0]-MIP [1]-DFI.")

            ' TotParc_pg follows the same optional minimum-1 pattern as the group counters:
            ' Nothing or any value from 1 upward passes, and 0 fails.
            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure) _
                .Must(Function(x) ValidarValor(x.TotParc_pg, 1)).WithMessage("O campo total de parcelas [TotParc_pg] quando preenchido deve ser maior ou igual a 1.")

        End Sub

        ''' <summary>
        ''' Returns True when both values are Nothing, or when both are supplied with a date other
        ''' than Date.MinValue and a percentage of 0 or more. AndAlso binds tighter than OrElse, so
        ''' the date and percentage conditions form a single alternative to the both-Nothing case.
        ''' Only a percentage, such as 1.5 with no date, gives False, and so do a date without a
        ''' percentage and a negative percentage.
        ''' </summary>
        Private Function DadosSegundoJurosPreenchidos(dataInicio As Date?, porcentagem As Decimal?) As Boolean
            Return (IsNothing(dataInicio) And IsNothing(porcentagem)) OrElse (Not IsNothing(dataInicio) AndAlso dataInicio <> Date.MinValue) AndAlso (Not IsNothing(porcentagem) AndAlso porcentagem >= 0)
        End Function

        ''' <summary>
        ''' Nothing always counts as valid, which makes every field checked this way optional.
        ''' Otherwise the value must be at least valorMinimo, inclusive. The constructor passes 0
        ''' for the interest rate and grace days, 1 for counters and 0.01 for the installment
        ''' amount, so 0.01 itself passes.
        ''' </summary>
        Private Function ValidarValor(valor As Decimal?, valorMinimo As Decimal?) As Boolean
            Return If(IsNothing(valor), True, valor >= valorMinimo)
        End Function

    End Class

End Namespace
