' Builds the FluentValidation rule set for a sale or rental proposal. The constructor registers
' every rule once, and validating a Proposta then runs them all and collects each failure with its
' Portuguese message. Most rules check one property with Cascade StopOnFirstFailure, so only the
' first failing check in that chain is reported. The When blocks add cross-field rules written
' against the whole object, and several of them interlock. For example, reajusteAnual = 0 forces
' periodoMesReajuste = 12, correcaoAtraso = 0 and antecipaCorrecao = 0, and antecipaCorrecao = 0
' then forces anteciparCorrecaoAniverCont to False.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.Model.VMArray

Namespace UAUApi.Models.Proposta
  Public Class PropostaRequestValidation : Inherits AbstractValidator(Of Proposta)

    ''' <summary>
    ''' Rules are registered in the order written, and FluentValidation evaluates them in that
    ''' order. A request that breaks several checks therefore gets its messages back in this
    ''' sequence.
    ''' </summary>
    Public Sub New()
      ' The upper bound is Int16.MaxValue, which is 32767 as the message states. Both 0 and 40000
      ' fail with the same message.
      RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).
        InclusiveBetween(1, Int16.MaxValue).WithMessage("O código da empresa deve estar entre 1 e 32767.")
      ' NotNull runs before MaximumLength, so a missing code reports only the empty message. A
      ' 6-character code passes the null check and fails the length check.
      RuleFor(Function(x) x.codigoObra).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O código da obra não pode estar vazio.").
        MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
      ' codigoCliente and codigoVendedor follow the same two-step pattern. A missing value stops
      ' at the first message, and 0 or a negative value reports the second.
      RuleFor(Function(x) x.codigoCliente).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O código do cliente não pode estar vazio.").
        GreaterThan(0).WithMessage("O código do cliente deve ser maior que 0.")
      RuleFor(Function(x) x.codigoVendedor).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O código do vendedor não pode estar vazio.").
        GreaterThan(0).WithMessage("O código do vendedor deve ser maior que 0.")
      ' valorTotalProposta must be strictly positive. It is also the bound read by the desconto
      ' rule below, and that rule still runs when this one fails, because cascading only stops
      ' checks within one rule.
      RuleFor(Function(x) x.valorTotalProposta).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O valor total da proposta não pode estar vazio.").
        GreaterThan(0).WithMessage("O valor total da proposta deve ser maior que 0.")
      ' Because of StopOnFirstFailure, -5 reports only the "maior ou igual a 0" message. 150
      ' passes the first check and fails the 0 to 100 range. The multa rule below has the same
      ' layout.
      RuleFor(Function(x) x.juros).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor dos juros da proposta deve ser maior ou igual a 0.").
        InclusiveBetween(0, 100).WithMessage("O valor dos juros da proposta deve estar entre 0 e 100.")
      RuleFor(Function(x) x.multa).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor da multa da proposta deve ser maior ou igual a 0.").
        InclusiveBetween(0, 100).WithMessage("O valor da multa da proposta deve estar entre 0 e 100.")
      ' The LessThan bound is read from the same instance's valorTotalProposta. With a total of
      ' 1000, a desconto of 1000 fails and 999.99 passes.
      RuleFor(Function(x) x.desconto).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O desconto deve ser maior ou igual a  0.").
        LessThan(Function(c) c.valorTotalProposta).WithMessage("O desconto deve ser menor que o valor total da proposta.")
      ' acrescimo has only a lower bound and no cap relative to the total, unlike desconto.
      RuleFor(Function(x) x.acrescimo).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O acréscimo deve ser maior  ou igual a  0.")
      RuleFor(Function(x) x.periodoValidade).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O período de validade não pode estar vazio.").
        GreaterThan(0).WithMessage("O período de validade deve ser maior que 0.")
      ' NotNull rejects Nothing first, then NotEmpty rejects a blank value, each with its own
      ' message.
      RuleFor(Function(x) x.usuarioCadastro).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O usuário de cadastro não pode estar vazio.").NotEmpty().WithMessage("O usuário de cadastro não pode estar em branco.")
      ' Both 6 and 12 pass here, but a 6 is accepted overall only if the reajusteAnual condition
      ' below does not narrow it.
      RuleFor(Function(x) x.periodoMesReajuste).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O campo periodoMesReajuste não pode estar vazio.").Must(Function(c) c = 6 Or c = 12).WithMessage("O campo periodoMesReajuste só aceita os valores: 6 - Semestral ou 12 - Anual")
      ' When reajusteAnual is 0, the period is narrowed to 12. A proposal with reajusteAnual = 0
      ' and periodoMesReajuste = 6 passes the check above but fails this one. The rule targets the
      ' whole object, so its failure is not attached to the periodoMesReajuste property.
      [When](Function(x) x.reajusteAnual = 0, Sub()
                                              RuleFor(Function(c) c).Must(Function(z) z.periodoMesReajuste = 12).WithMessage("O cálculo do reajuste é mensal então o campo periodoMesReajuste proposta deve ser igual a 12.")
                                            End Sub)
      RuleFor(Function(x) x.correcaoAtrasoPerson).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O campo correcaoAtrasoPerson não pode estar vazio.")
      ' Either flag equal to 1 requires correcaoAtrasoPerson to be False. For example,
      ' reajusteAnual = 0, correcaoProRata = 1 and correcaoAtrasoPerson = True fails. VB Or
      ' evaluates both comparisons, which has no side effects here.
      [When](Function(x) x.reajusteAnual = 1 Or x.correcaoProRata = 1, Sub()
                                                                       RuleFor(Function(c) c).Must(Function(z) Not z.correcaoAtrasoPerson).WithMessage("O cálculo do reajuste é anual ou o cálculo do reajuste é pro-rata então o campo correcaoAtrasoPerson da proposta deve ser igual a false.")
                                                                     End Sub)
      RuleFor(Function(x) x.periodoMesJuros).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O campo periodoMesJuros não pode estar vazio.").Must(Function(c) c = 6 Or c = 12).WithMessage("O campo periodoMesJuros só aceita os valores: 6 - Semestral ou 12 - Anual")
      ' This mirrors the reajuste pair: jurosAnual = 0 restricts periodoMesJuros to 12, so 6 is
      ' accepted only when jurosAnual is 1.
      [When](Function(x) x.jurosAnual = 0, Sub()
                                           RuleFor(Function(c) c).Must(Function(z) z.periodoMesJuros = 12).WithMessage("A frequência do juros é mensal então o campo periodoMesJuros de ser igual as 12.")
                                         End Sub)
      ' Nothing is rejected by NotNull before the Must check runs.
      RuleFor(Function(x) x.anteciparCorrecaoAniverCont).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O campo anteciparCorrecaoAniverCont não pode estar vazio.").Must(Function(c) Not c Or c).WithMessage("O campo anteciparCorrecaoAniverCont só aceita os valores: 0 - Não ou 1 - Sim")
      ' When antecipaCorrecao is 0, the anniversary advance must be off. A reajusteAnual of 0 also
      ' forces antecipaCorrecao to 0 further down, so such a proposal must carry antecipaCorrecao
      ' = 0 and anteciparCorrecaoAniverCont = False together.
      [When](Function(x) x.antecipaCorrecao = 0, Sub()
                                                 RuleFor(Function(c) c).Must(Function(z) Not z.anteciparCorrecaoAniverCont).WithMessage("Não vai antecipar correção então o campo anteciparCorrecaoAniverCont da proposta de ser igual a false.")
                                               End Sub)
      ' NotEmpty also rejects a date's default value, so an unset non-null date reports the "em
      ' branco" message rather than the null one.
      RuleFor(Function(x) x.dataProposta).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("A data de cadastro não pode estar vazio.").NotEmpty().WithMessage("A data de cadastro não pode estar em branco.")
      ' The range is inclusive, so only 1, 2 and 3 pass.
      RuleFor(Function(x) x.statusAprovacaoProposta).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O status de aprovação da proposta não pode estar vazio.").
        InclusiveBetween(1, 3).WithMessage("O status de aprovação da proposta só aceita os valores: 1 - Não aprovada, 2 - Pré-aprovada pelo sistema ou 3 - Pré-aprovada pelo usuário")
      ' Three checks run in sequence: Nothing first, then the default value 0 via NotEmpty, then
      ' membership in {1, 2}. A 0 stops at the blank message, while 3 reaches the Must check and
      ' fails there.
      RuleFor(Function(x) x.statusProposta).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O status da proposta não pode estar vazio.").NotEmpty().WithMessage("O status da proposta não pode estar em branco.").Must(Function(c) c = 1 Or c = 2).WithMessage("O status da proposta só aceita os valores: 1 - Ativa, 2 - Confirmada, 3 - Expirada, 4 - Cancelada, 5 - Vendida, 6 - Quitada")
      RuleFor(Function(x) x.planoIndexador).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c = 0 Or c = 1).WithMessage("O plano indexador só aceita os valores: 0 - Não possui plano indexador ou 1 - possui plano indexador")
      RuleFor(Function(x) x.jurosContrato).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor de juros do contrato deve ser maior ou igual a 0.")
      ' reajusteAnual itself is bounded only below. A value such as 2 passes here and triggers
      ' none of the When blocks keyed on 0 or 1.
      RuleFor(Function(x) x.reajusteAnual).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor de reajuste anual deve ser maior ou igual a 0.")
      ' gerarResiduo = 1 requires reajusteAnual = 1. That in turn brings in the reajusteAnual = 1
      ' conditions: cobrarJurosRecPosChave must be 0 and correcaoAtrasoPerson must be False.
      [When](Function(x) x.gerarResiduo = 1, Sub()
                                             RuleFor(Function(c) c).Must(Function(z) z.reajusteAnual = 1).WithMessage("Se vai gerar resíduo então o cálculo do reajuste anual da proposta deve ser igual a 1.")
                                           End Sub)
      ' Only 0 and 1 pass, and only 0 activates the periodoMesJuros = 12 condition above.
      RuleFor(Function(x) x.jurosAnual).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c = 0 Or c = 1).WithMessage("O campo JurosAnual só aceita os valores: 0 - Mensais ou 1 - Não mensais")
      RuleFor(Function(x) x.gerarResiduo).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("Gerar resíduo deve ser maior ou igual a 0.")
      ' The lower-bound check comes first, so -1 reports the non-negative message and 1000 reports
      ' the range message.
      RuleFor(Function(x) x.qtdeDiasCarenciaAtraso).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A quantidade de dias em atraso deve ser maior ou igual a 0.").
        InclusiveBetween(0, 999).WithMessage("A quantidade de dias em atraso deve estar entre 0 e 999.")
      RuleFor(Function(x) x.numMesRetroagirIdx).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A quantidade de meses a retroagir deve ser maior ou igual a 0.").
        InclusiveBetween(0, 999).WithMessage("A quantidade de dias em atraso deve estar entre 0 e 99.")
      ' The residue base date is required for every proposal, whatever gerarResiduo holds.
      RuleFor(Function(x) x.dataBaseResiduo).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("A data base do resíduo não pode estar vazia.").NotEmpty().WithMessage("A data base do resíduo não pode estar em branco.")
      RuleFor(Function(x) x.correcaoAtraso).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor da correção por atraso deve ser maior ou igual a 0.")
      ' Under reajusteAnual = 0, a correcaoAtraso of 1 passes the non-negative check below but
      ' fails this whole-object rule.
      [When](Function(x) x.reajusteAnual = 0, Sub()
                                              RuleFor(Function(c) c).Must(Function(z) z.correcaoAtraso = 0).WithMessage("O cálculo do reajuste é mensal então correção por atraso da proposta deve ser igual a 0.")
                                            End Sub)
      RuleFor(Function(x) x.correcaoProRata).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A correção pro rata deve ser maior ou igual a 0.")
      ' cobrarTaxaBoleto and the two provision values below need only be non-negative; no upper
      ' bound is set.
      RuleFor(Function(x) x.cobrarTaxaBoleto).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O campo cobrar taxa de boleto deve ser maior ou igual a 0.")
      RuleFor(Function(x) x.valorProvisaoLongoPrazo).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A provisão a longo prazo deve ser maior ou igual a 0.")
      RuleFor(Function(x) x.valorProvisaoCurtoPrazo).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A provisão a curto prazo deve ser maior ou igual a 0.")
      ' Same ordering as qtdeDiasCarenciaAtraso: negatives get the first message, and values above
      ' 999 get the range message.
      RuleFor(Function(x) x.carenciaAtrasoCorrecao).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O campo carência de correção por atraso deve ser maior ou igual a 0.").
        InclusiveBetween(0, 999).WithMessage("O campo carência de correção por atraso deve estar entre 0 e 999.")
      RuleFor(Function(x) x.antecipaCorrecao).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O campo antecipar correção deve ser maior ou igual a 0.")
      ' Forcing antecipaCorrecao to 0 here is what activates the anteciparCorrecaoAniverCont =
      ' False condition above for reajusteAnual = 0.
      [When](Function(x) x.reajusteAnual = 0, Sub()
                                              RuleFor(Function(c) c).Must(Function(z) z.antecipaCorrecao = 0).WithMessage("O cálculo do reajuste é mensal então antecipar correção o da proposta deve ser igual a 0.")
                                            End Sub)
      RuleFor(Function(x) x.cobrarJurosRecPosChave).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O campo cobrarJurosRecPosChave deve ser maior ou igual a 0.")
      ' reajusteAnual = 1, whether set directly or required by gerarResiduo = 1, requires
      ' cobrarJurosRecPosChave to be 0.
      [When](Function(x) x.reajusteAnual = 1, Sub()
                                              RuleFor(Function(c) c).Must(Function(z) z.cobrarJurosRecPosChave = 0).WithMessage("O cálculo do reajuste é anual então cobrarJurosRecPosChave da proposta deve ser igual a 0.")
                                            End Sub)
      ' The block runs only when a nonzero repasse day is given, and AndAlso keeps the comparison
      ' off a missing value. Inside, the chain stops at the first failing Must. tipoContrato = 0
      ' with day 10 reports only the contract-type message, while tipoContrato = 1 with day 40
      ' passes that check and fails the 0 to 31 check. Because 0 skips the block, the range check
      ' in effect rejects negatives and values above 31.
      [When](Function(x) Not IsNothing(x.diaRepasseAluguel) AndAlso x.diaRepasseAluguel <> 0, Sub()
                                                                                              RuleFor(Function(x) x).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c.tipoContrato = 1 Or c.tipoContrato = 2).WithMessage("Só deve informar dia de repasse de aluguel para propostas do tipo 1 - Aluguel ou 2 - Aluguel garantido.").Must(Function(c) c.diaRepasseAluguel >= 0 And c.diaRepasseAluguel <= 31).WithMessage("O campo dia de repasse de aluguel deve estar entre 0 e 31")
                                                                                            End Sub)
      RuleFor(Function(x) x.cobrarImposto).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O campo cobrar imposto deve ser maior ou igual a 0.")
      RuleFor(Function(x) x.cobrarTaxaAdmin).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("A taxa de administração deve ser maior ou igual a 0.")
      ' The range 0 to 7 is inclusive. VB And evaluates both comparisons, and a value of 8 fails
      ' on the upper bound.
      RuleFor(Function(x) x.tipoFianca).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O tipo da fiança não pode estar vazio.").
        Must(Function(c) c >= 0 And c <= 7).WithMessage("O tipo da fiança deve ser: 0 - Sem Fiança, 1 - Fiadores, 2 - Fiança bancária, 3 - Caução, 4 - Seguro fiança locatícia, 5 - Carta fiança, 6 - Título de capitalização ou 7 - Imóvel em garantia")
      ' The allowed set is 0, 1, 2 and 5. A 5 passes here but cannot carry a nonzero
      ' diaRepasseAluguel, and a 0 triggers the procOportunidade rules below.
      RuleFor(Function(x) x.tipoContrato).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O tipo da venda não pode estar vazio.").
        Must(Function(c) c = 0 Or c = 1 Or c = 2 Or c = 5).WithMessage("O tipo da venda deve ser: 0 - Venda, 1 - Aluguel, 2 - Aluguel garantido ou 5 - Aluguel shopping")
      ' Same null-then-blank pattern as dataProposta, applied to the start date and, in the next
      ' rule, the end date.
      RuleFor(Function(x) x.dataIniContrato).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("A data de inicio do contrato não pode estar vazia.").
        NotEmpty().WithMessage("A data de inicio do contrato não pode estar em branco.")
      RuleFor(Function(x) x.dataFimContrato).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("A data de fim do contrato não pode estar vazia.").
        NotEmpty().WithMessage("A data de fim do contrato não pode estar em branco.")
      RuleFor(Function(x) x.codigoHierarquia).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O código da hierarquia de comissão deve ser maior ou igual a  0.")
      RuleFor(Function(x) x.numComissao).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O número da comissão deve ser maior ou igual a 0.")
      ' For tipoContrato = 0, procOportunidade becomes mandatory. The lambda returns False for
      ' Nothing, so a missing rate fails with the same message as an out-of-range one. Nothing and
      ' 120 both fail, while 0 and 100 pass.
      [When](Function(x) x.tipoContrato = 0, Sub()
                                             RuleFor(Function(x) x).Must(Function(c)
                                                                           If IsNothing(c.procOportunidade) Then
                                                                             Return False
                                                                           Else
                                                                             Return c.procOportunidade >= 0 And
                                                                               c.procOportunidade <= 100
                                                                           End If
                                                                         End Function).
                                                                    WithMessage("A taxa de oportunidade para" &
                                                                                " propostas do tipo 0 - venda," &
                                                                                " deve ter o percentual entre 0%" &
                                                                                " e 100%")
                                           End Sub)
      ' This applies the same procOportunidade test under the narrower condition that AteHabiteSe
      ' is also set. For such a sale, both rules evaluate the rate independently.
      [When](Function(x) x.tipoContrato = 0 And Not IsNothing(x.AteHabiteSe), Sub()
                                                                             RuleFor(Function(x) x).Must(Function(c)
                                                                                                           If IsNothing(c.procOportunidade) Then
                                                                                                             Return False
                                                                                                           Else
                                                                                                             Return c.procOportunidade >= 0 And
                                                                                                               c.procOportunidade <= 100
                                                                                                           End If
                                                                                                         End Function).
                                                                                                    WithMessage("A taxa de oportunidade para" &
                                                                                                                " propostas do tipo 0 - venda," &
                                                                                                                " deve ter o percentual entre 0%" &
                                                                                                                " e 100%")
                                                                           End Sub)
      ' A single check needs no cascade. FluentValidation's length validators let Nothing through,
      ' so the insurer name may be omitted.
      RuleFor(Function(x) x.nomeSeguradora).MaximumLength(150).WithMessage("O nome da seguradora deve possuir no máximo 150 caracteres.")
      RuleFor(Function(x) x.numApoliceSeguroIncendio).Cascade(CascadeMode.StopOnFirstFailure).
        MaximumLength(50).WithMessage("O nome da seguradora deve possuir no máximo 50 caracteres.")
      RuleFor(Function(x) x.valorSeguroIncendio).Cascade(CascadeMode.StopOnFirstFailure).
        GreaterThanOrEqualTo(0).WithMessage("O valor do seguro deve ser maior ou igual a 0.")
      ' Only when a fire-insurance date is present, it must not precede dataProposta; equal dates
      ' pass.
      [When](Function(x) Not IsNothing(x.dataSeguroIncendio), Sub()
                                                              RuleFor(Function(x) x).
                                                                Must(Function(c) c.dataSeguroIncendio >= c.dataProposta).
                                                                WithMessage("O vencimento do seguro de incêndio " &
                                                                            "não pode ser menor que a data da " &
                                                                            "proposta.")
                                                            End Sub)
      ' Only the four codes 0 to 3 pass, each named in the message.
      RuleFor(Function(x) x.atividade).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c = 0 Or c = 1 Or c = 2 Or c = 3).WithMessage("A atividade deve ser: 0 - Atividade imobiliária, 1 - Prestação de serviço, 2 - Ativo imobilizado ou 3 - Locação de equipamentos")
      ' The three history fields are optional text, each capped at 500 characters, and Nothing
      ' passes the length check.
      RuleFor(Function(x) x.hitoricoLancamento).Cascade(CascadeMode.StopOnFirstFailure).
        MaximumLength(500).WithMessage("O histórico do lançamento da venda deve possuir no máximo 500 caracteres.")
      RuleFor(Function(x) x.historicoParcRecebidas).Cascade(CascadeMode.StopOnFirstFailure).
        MaximumLength(500).WithMessage("O histórico do lançamento para parcelas recebidas deve possuir no máximo " &
                                       "500 caracteres.")
      RuleFor(Function(x) x.historicoLancJurosCorrecao).Cascade(CascadeMode.StopOnFirstFailure).
        MaximumLength(500).WithMessage("O histórico do lançamento de provisão de juros e correção deve possuir " &
                                       "no máximo 500 caracteres.")
      RuleFor(Function(x) x.tributadoRET).Cascade(CascadeMode.StopOnFirstFailure).
        NotNull().WithMessage("O campo tributadoRET não pode estar vazio.")
      ' When tributadoRET is True, numTributacaoRET must be present and strictly positive. The
      ' lambda returns False for Nothing, so both a missing number and 0 fail.
      [When](Function(x) x.tributadoRET, Sub()
                                         RuleFor(Function(c) c).Must(Function(z)
                                                                       If IsNothing(z.numTributacaoRET) Then
                                                                         Return False
                                                                       Else
                                                                         Return z.numTributacaoRET > 0
                                                                       End If
                                                                     End Function).WithMessage("Quando tributadoRet igual a true, então campo numTributacaoRET da proposta deve estar entre 0 e 32767.")
                                       End Sub)
      ' Nothing passes because the If returns True when there is no value. Otherwise only 0 and 1
      ' pass, so 2 fails. HasValue is tested first, so the comparisons run only on a present
      ' value.
      RuleFor(Function(x) x.TermoReserva).Cascade(CascadeMode.StopOnFirstFailure).
        Must(Function(value)
               Return If(value.HasValue, value >= 0 AndAlso value <= 1, True)
             End Function).
        WithMessage("O termo de reserva deve ser preenchido com 0 ou 1.")
    End Sub
  End Class
End Namespace
