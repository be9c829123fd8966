' Checks one installment of a sale and collects every problem found as an indented, readable
' message instead of stopping at the first one. EstaValida gets the sale context and the lists of
' allowed values from its caller. It runs field rules through ValidacoesDaVenda and
' ValidacoesGerais and hands the nested items (receipts, conditional discount, tax and cost
' discounts, extensions) to their own EstaValido or EstaValida, adding their messages to
' _inconsistencias under a header line. The result is the Boolean return plus that list, which is
' rebuilt on each call. The method also writes DataInicioSegundoJuros and DataProrrogacao on the
' installment, so the object can differ after the call.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.Enumeradores

Namespace ObjetosDeNegocio.Venda

    Partial Public Class Parcela
        Implements IDisposable

#Region "[ VALIDAÇÕES ]"

        ''' <summary>
        ''' Returns True only when no check below failed. Each failed check sets valido to False and
        ''' appends one message to _inconsistencias, and checking goes on, so the caller gets the
        ''' whole list from one pass. The lists passed in are the allowed values the installment's
        ''' codes are matched against. tipoValidacao equal to 1 also refuses installment types 0, R,
        ''' A, 1 and 2. vendaDeProsposta skips the billing-client checks here and is passed on to
        ''' each receipt; codigoCliente is used only by the receipts.
        ''' </summary>
        Public Function EstaValida(empresa As Short,
                                   dataDaVenda As Date?,
                                   colecaoTipoCategoriaParcela As Dictionary(Of String, Byte?),
                                   dominioTipoDeCusta As List(Of Integer),
                                   dominioFrequenciaDeVencimento As List(Of String),
                                   planosIndexadoresDaVenda As List(Of PlanoIndexadorDaVenda),
                                   dominioConfiguracoesBancaria As List(Of Integer),
                                   dominioDeIndices As List(Of String),
                                   dominioTipoParcelaSemDescontoImposto As List(Of String),
                                   vendaPossuiPlanoIndexador As Boolean,
                                   utilizaSegundaTaxaDeJuros As Boolean,
                                   cobraJurosAnual As EnumeradoresVenda.SimNao,
                                   historicoContabilObrigatorio As Boolean,
                                   dominioCap As List(Of String),
                                   tipoDavenda As EnumeradoresVenda.TipoDeVenda,
                                   obra As String,
                                   tipoValidacao As Byte,
                                   dominioMeiosRecebimento As List(Of Integer),
                                   dominioClienteCobranca As List(Of Integer),
                                   numVenda As Integer,
                                   Optional codigoCliente As Integer = 0,
                                   Optional vendaDeProsposta As Boolean = False) As Boolean
            ' Starts as True and is only ever set to False, never back, so one failure anywhere
            ' decides the result while the later checks still add their messages.
            Dim valido = True
            ' The helpers and the two service objects are created on each call as locals rather
            ' than kept in fields of the installment.
            Dim validacaoVenda As New Validacoes.ValidacoesDaVenda
            Dim validacaoGeral As New Validacoes.ValidacoesGerais
            ' Receives the outcome of the accounting-close call made for received installments;
            ' that call is the only place its Sucesso and Mensagem are read.
            Dim resultado As New ResultadoExecucao
            Dim validarFechamentoContabil As New GerFechamFiscal
            Dim objetoGerPessoas As New GerPessoas

            Try
                ' A new list on every call, so messages from an earlier validation of the same
                ' object are dropped. The nested receipts and discounts later add their own
                ' messages to this same list.
                _inconsistencias = New List(Of String)

#Region "Dados obrigatórios / Número da parcela"

                ' NumeroParcela gets three separate checks: the integer range, at most five
                ' characters, and greater than zero. All of them run, so one bad value can produce
                ' more than one message.
                If Not validacaoGeral.EstaNoIntervaloInt(Me.NumeroParcela) Then
                    valido = False
                    _inconsistencias.Add("    - Número da parcela [" & Me.NumeroParcela & "] inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' This measures the text length, so a minus sign counts as a character. For
                ' example, 123456 becomes "123456", which has six characters and fails. -1234
                ' becomes "-1234", which has five characters, passes this check, and is then
                ' caught by the greater-than-zero check.
                If Len(Trim(Me.NumeroParcela.ToString)) > 5 Then
                    valido = False
                    _inconsistencias.Add("    - Número da parcela [" & Me.NumeroParcela & "] inválido, extrapolou o limite máximo de 5 números.")
                End If

                ' Zero passes the range and length checks but is refused here, so installment
                ' numbers start at 1.
                If Not validacaoVenda.ValorMaiorQueZero(Me.NumeroParcela) Then
                    valido = False
                    _inconsistencias.Add("    - O número da parcela deve ser maior que zero.")
                End If

                ' NumeroParcelaGeral gets the same range and greater-than-zero checks as
                ' NumeroParcela but no five-character limit.
                If Not validacaoGeral.EstaNoIntervaloInt(Me.NumeroParcelaGeral) Then
                    valido = False
                    _inconsistencias.Add("    - Número geral da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacaoVenda.ValorMaiorQueZero(Me.NumeroParcelaGeral) Then
                    valido = False
                    _inconsistencias.Add("    - O número geral da parcela deve ser maior que zero.")
                End If

#End Region

#Region "Dados obrigatórios / Tipo da parcela"

                ' The type must be found in colecaoTipoCategoriaParcela. All type-specific rules
                ' sit in the Else, so an unknown type gives just this one message and no cascade
                ' of messages from rules that depend on the type.
                If Not validacaoVenda.TipoDaParcelaExiste(Me.TipoParcela, colecaoTipoCategoriaParcela) Then
                    valido = False
                    _inconsistencias.Add("    - O tipo da parcela [" & Me.TipoParcela & "] encontra-se inativo ou não está cadastrado.")
                Else
                    ' Types "0", "1" and "2" are compared exactly as given. With tipoValidacao 1,
                    ' a type 0 installment gets this refusal and can still get the insurance-type
                    ' message below, because both checks run.
                    If Me.TipoParcela.Equals("0") AndAlso tipoValidacao = 1 Then
                        valido = False
                        _inconsistencias.Add("    - Não é permitido importar uma nova parcela do tipo (0 - Seguro)!")
                    End If

                    ' For type 0, TipoSeguro is checked whatever the value of tipoValidacao, so
                    ' the rule also applies when the refusal above does not.
                    If Me.TipoParcela.Equals("0") AndAlso Not validacaoVenda.ValidarTipoSeguroEmParcelasDeSeguro(Me.TipoSeguro) Then
                        valido = False
                        _inconsistencias.Add("    - Quando a parcela é Do tipo '0'-Seguro, então o campo de tipo de seguro deve ser definido como '0'-MIP ou '1'-DFI.")
                    End If

                    ' The type is upper-cased before the comparison, so lowercase "r" and "a" are
                    ' refused as well. The plain Or evaluates both comparisons, which only means
                    ' an extra call.
                    If tipoValidacao = 1 AndAlso (Me.TipoParcela.CustomToUpper().Equals("R") Or Me.TipoParcela.CustomToUpper().Equals("A")) Then
                        valido = False
                        _inconsistencias.Add("    - Não é permitido importar uma nova parcela dos tipos (R - Resíduo) ou (A - Resíduo agrupado)!")
                    End If

                    ' For types 1 and 2, the refusal for tipoValidacao 1 is added first, and every
                    ' cost flag below is still checked. A rejected line of this type can therefore
                    ' list the refusal together with any missing cost flags.
                    If Me.TipoParcela.Equals("1") Or Me.TipoParcela.Equals("2") Then
                        If tipoValidacao = 1 Then
                            valido = False
                            _inconsistencias.Add("    - Não é permitido importar parcelas do tipo 1 - Custas ou 2 - Acerto final! Para realizar importação de custas, utilizar o visão 'Importação' da tela de manutenção de custas disponível no 'Resumo de Vendas' do módulo Vendas ou Shopping.")
                        End If

                        ' The cost flags are correction, tax, late interest, fine, administration
                        ' fee, origin and landlord transfer. Each has its own helper and its own
                        ' message, and none of them is checked for installment types other than 1
                        ' and 2.
                        If Not validacaoVenda.ValidarCobrancaDeCorrecaoEmParcelasDeCustas(Me.CobrarCorrecaoCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de cobrar correção é obrigatória '0' Não cobrar / '1' Cobrar.")
                        End If

                        If Not validacaoVenda.ValidarCobrancaDeImpostoEmParcelasDeCusta(Me.CobrarImpostoCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de cobrar imposto é obrigatória '0' Não cobrar / '1' Cobrar.")
                        End If

                        If Not validacaoVenda.ValidarCobrancaDeJurosAtrasoEmParcelasDeCusta(Me.CobrarJurosAtrasoCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de cobrar juros por atraso é obrigatória '0' Não cobrar / '1' Cobrar.")
                        End If

                        If Not validacaoVenda.ValidarCobranacaDeMultaEmParcelasDeCusta(Me.CobrarMultaCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de cobrar multa é obrigatória '0' Não cobrar / '1' Cobrar.")
                        End If

                        If Not validacaoVenda.ValidarCobrancaDeTaxaAdministracaoEmParcelasDeCusta(Me.CobrarTaxaAdministracaoCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de cobrar taxa de administração é obrigatória '0' Não cobrar / '1' Cobrar.")
                        End If

                        If Not validacaoVenda.ValidarOrigemDaParcelaDeCusta(Me.OrigemCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de origem da custa é obrigatória '0' Origem é da obra / '1' Origem é da administração.")
                        End If

                        If Not validacaoVenda.ValidarRepasseDeLocadorEmParcelasDeCusta(Me.RepassarValorLocadorCusta) Then
                            valido = False
                            _inconsistencias.Add("    - Em parcelas do tipo 1 - Custas ou 2 - Acerto final! a opção de repassar locador é obrigatória '0' Não repassar / '1' Repassar.")
                        End If

                        ' TipoDaCusta must be present in dominioTipoDeCusta. The message quotes
                        ' the code as given, so an empty value shows as empty brackets.
                        If Not validacaoVenda.ValidarTipoDeCustasEmParcelasDeCusta(Me.TipoDaCusta, dominioTipoDeCusta) Then
                            valido = False
                            _inconsistencias.Add("    - O tipo de custas [" & Me.TipoDaCusta & "] definido para parcela está inativo ou não está cadastrado no sistema.")
                        End If
                    End If
                End If

#End Region

#Region "Dados obrigatórios / Datas"

                ' The due date is required. It is compared with the sale date, by day, only when
                ' both dates are filled. For example, a sale on 10/03 with a due date of 09/03
                ' gets a message showing both dates as dd/MM/yyyy. When dataDaVenda is empty, the
                ' comparison is skipped and nothing is reported.
                If Not validacaoVenda.PreencheuData(Me.DataVencimento) Then
                    valido = False
                    _inconsistencias.Add("    - A data de vencimento não foi preenchida na parcela.")
                Else
                    If validacaoVenda.PreencheuData(dataDaVenda) Then
                        If Not validacaoVenda.DataReferenciaMaiorIgualQueParametro(CDate(dataDaVenda), CDate(Me.DataVencimento), DateInterval.Day) Then
                            valido = False
                            _inconsistencias.Add("    - A data de vencimento [" & CDate(Me.DataVencimento).ToString("dd/MM/yyyy") & "] da parcela é menor que a data de criação [" & CDate(dataDaVenda).ToString("dd/MM/yyyy") & "] da venda.")
                        End If
                    End If
                End If

                ' This and the next two dates are required for every installment, received or not.
                ' If the second-rate block below runs, a missing DataInicioPrimeiroJuros or
                ' DataPrimeiraParcelaGrupo is reported a second time there.
                If Not validacaoVenda.PreencheuData(Me.DataInicioPrimeiroJuros) Then
                    valido = False
                    _inconsistencias.Add("    - A data de início de primeiro juros não foi preenchida na parcela.")
                End If

                If Not validacaoVenda.PreencheuData(Me.DataInicioReajuste) Then
                    valido = False
                    _inconsistencias.Add("    - A data de início de reajuste não foi preenchida na parcela.")
                End If

                If Not validacaoVenda.PreencheuData(Me.DataPrimeiraParcelaGrupo) Then
                    valido = False
                    _inconsistencias.Add("    - A data de início da parcela não foi preenchida.")
                End If

                ' Everything up to the matching End If applies only to installments marked as
                ' received (SimNao.Sim).
                If Me.ParcelaRecebida.Equals(EnumeradoresVenda.SimNao.Sim) Then

                    ' Date.MinValue counts as not filled, the same as Nothing. In that case the
                    ' sale-date comparison and the accounting-close call below are both skipped.
                    If Me.DataRecebimento Is Nothing OrElse Me.DataRecebimento = Date.MinValue Then
                        valido = False
                        _inconsistencias.Add("    - A data de recebimento não foi preenchida na parcela.")
                    Else

                        ' Here the guard is IsNot Nothing rather than PreencheuData, so the
                        ' receipt date is compared with any sale date that is present, by day.
                        If dataDaVenda IsNot Nothing AndAlso Not validacaoVenda.DataReferenciaMaiorIgualQueParametro(CDate(dataDaVenda), CDate(Me.DataRecebimento), DateInterval.Day) Then
                            valido = False
                            _inconsistencias.Add("    - A data de recebimento [" & CDate(Me.DataRecebimento).ToString("dd/MM/yyyy") & "] da parcela é menor que a data de criação [" & CDate(dataDaVenda).ToString("dd/MM/yyyy") & "] da venda.")
                        End If

                        ' FechouCaixaContabil gets the receipt date as both its first and fourth
                        ' arguments, together with the company. When it reports no success, its
                        ' own Mensagem is added with only the four-space indent, so that text
                        ' supplies its own wording and bullet.
                        resultado = validarFechamentoContabil.FechouCaixaContabil(Me.DataRecebimento, 0, empresa, Me.DataRecebimento, 0, 0, "", True)

                        If Not resultado.Sucesso Then
                            valido = False
                            _inconsistencias.Add("    " & resultado.Mensagem)
                        End If

                    End If

                    ' The recalculation-of-adjustment date is required for every received
                    ' installment, even when the receipt date itself was missing above.
                    If Me.DataCalculoReajuste Is Nothing Then
                        valido = False
                        _inconsistencias.Add("    - A data de cálculo de reajuste não foi preenchida na parcela.")
                    End If

                End If

#End Region

#Region "Dados obrigatórios / Valores"

                ' The principal must lie within the system's value range, must not be negative,
                ' and may have at most two decimal places. Each failure gives its own message, so
                ' 12.345 fails only the decimal check while -5 fails the sign check.
                If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorPrincipal) Then
                    valido = False
                    _inconsistencias.Add("    - O valor principal da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorPrincipal) Then
                    valido = False
                    _inconsistencias.Add("    - O valor principal da parcela não pode ser negativo!.")
                End If

                If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorPrincipal, 2) Then
                    valido = False
                    _inconsistencias.Add("    - O valor principal da parcela deve ter apenas 2 casas decimais.")
                End If

                ' The residual value gets only the range and decimal checks, so a negative
                ' residual is not reported by this method.
                If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorResiduo) Then
                    valido = False
                    _inconsistencias.Add("    - O valor de resíduo da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorResiduo, 2) Then
                    valido = False
                    _inconsistencias.Add("    - O valor de resíduo da parcela deve ter apenas 2 casas decimais.")
                End If

                ' Both interest rates use the percentage range check and the non-negative check.
                ' Whether a second rate may be used at all is decided in the second-rate block
                ' further down.
                If Not validacaoGeral.EstaNoIntervaloPercentual(Me.TaxaPrimeiroJuros) Then
                    valido = False
                    _inconsistencias.Add("    - O percentual da primeira taxa de juros contratual inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacaoVenda.ValorMaiorOuIgualZero(Me.TaxaPrimeiroJuros) Then
                    valido = False
                    _inconsistencias.Add("    - O percentual da primeira taxa de juros contratual não pode ser negativo.")
                End If

                If Not validacaoGeral.EstaNoIntervaloPercentual(Me.TaxaSegundoJuros) Then
                    valido = False
                    _inconsistencias.Add("    - Percentual da segunda taxa de juros contratual inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacaoVenda.ValorMaiorOuIgualZero(Me.TaxaSegundoJuros) Then
                    valido = False
                    _inconsistencias.Add("    - O percentual da segunda taxa de juros contratual não pode ser negativo.")
                End If

                ' The helper decides which amortization values are allowed. The pro-rata,
                ' Begin/End, first-period, annual-interest and second-rate rules below all read
                ' this same field.
                If Not validacaoVenda.ValidePreenchimentoAmortizacaoDaParcela(Me.Amortizacao) Then
                    valido = False
                    _inconsistencias.Add("    - A amortização da parcela deve ser [0 - Gradiente, 1 - Price, 2 - SAC, 3 - Simples].")
                End If

                ' The same helper checks both grace-day counts: the one for fine and late interest
                ' and the one for late correction. Each gives its own message.
                If Not validacaoVenda.ValidarQuantidadeDeDiasDeCarenciaAtraso(Me.DiasCarenciaMultaJurosAtraso) Then
                    valido = False
                    _inconsistencias.Add("    - A quantidade de dias de carência de atraso não pode ser negativo. Valor aceito (0 até 999).")
                End If

                If Not validacaoVenda.ValidarQuantidadeDeDiasDeCarenciaAtraso(Me.DiasCarenciaCorrecaoAtraso) Then
                    valido = False
                    _inconsistencias.Add("    - A quantidade de dias de carência de para cobrança de correção por atraso não pode ser negativo. Valor aceito (0 até 999).")
                End If

                ' Because of the ElseIf, the rule linking pro-rata to the amortization runs only
                ' when the flag itself is well formed. A malformed flag gives one message, not
                ' two. Begin/End and first-period interest below follow the same pattern.
                If Not validacaoVenda.ValidarCobrancaJurosProRata(Me.CobrarJurosProRata) Then
                    valido = False
                    _inconsistencias.Add("    - A cobrança de juros pró-rata da parcela deve ser preenchida com '0' - Não cobrar ou '1' - Cobrar.")
                ElseIf Not validacaoVenda.ValidarRegraUtilizacaoCobrancaJurosProRata(Me.Amortizacao, Me.CobrarJurosProRata) Then
                    valido = False
                    _inconsistencias.Add("    - Só poderá fazer cobrança de juros pró-rata (1-sim) quando a amortização for do tipo 0-Gradiente, 1-Price ou 3-Simples.")
                End If

                ' The first-month pro-rata flag is checked only for its own value; no amortization
                ' rule is tied to it here.
                If Not validacaoVenda.ValidarCobrancaJurosProRataPrimeiroMes(Me.CobrarJurosProRataPrimeiroMes) Then
                    valido = False
                    _inconsistencias.Add("    - A cobrança de juros pró-rata no primeiro mês da parcela deve ser preenchida com '0' - Não Cobrar ou '1' - Cobrar.")
                End If

                ' Begin/End is first checked as a value and then against the amortization. A valid
                ' flag on the wrong amortization gives the second message only.
                If Not validacaoVenda.ValidarPreenchimentoBeginEndDaParcela(Me.BeginEndPrice) Then
                    valido = False
                    _inconsistencias.Add("    - A opção BeginEnd só pode ser preenchida com '0' ou '1' (0-Begin, 1-End).")
                ElseIf Not validacaoVenda.ValidarAmortizacaoDoBeginEnd(Me.Amortizacao, Me.BeginEndPrice) Then
                    valido = False
                    _inconsistencias.Add("    - A opção [0 - Begin] só pode ser configurada nas parcelas com amortização do tipo [1 - Price].")
                End If

                ' First-period interest is checked the same way: first the flag's value, then
                ' whether the amortization allows it.
                If Not validacaoVenda.ValidarPreenchimentoCobrancaDeJurosNaDataDeInicioDeJuros(Me.CobrarJurosPrimeiroPeriodo) Then
                    valido = False
                    _inconsistencias.Add("    - A opção cobra juros no primeiro periodo só pode ser preenchida com '0' - Não Cobrar ou '1' - Cobrar.")
                ElseIf Not validacaoVenda.ValidarCobrancaDeJurosNaDataDeInicioDeJurosPriceSac(Me.Amortizacao, Me.CobrarJurosPrimeiroPeriodo) Then
                    valido = False
                    _inconsistencias.Add("    - A opção cobra juros no primeiro periodo só pode ser preenchida com (1-Sim) quando a amortização for 1-Price ou 2-Sac.")
                End If

                ' FrequenciaVencimento must be one of the codes in dominioFrequenciaDeVencimento
                ' supplied by the caller.
                If Not validacaoVenda.ValideExisteFrequenciaDeVencimento(Me.FrequenciaVencimento, dominioFrequenciaDeVencimento) Then
                    valido = False
                    _inconsistencias.Add("    - O código [" & Me.FrequenciaVencimento & "] de frequência de vencimento da parcela está inativo ou não está cadastrado.")
                End If

                ' When the sale has an indexing plan, the installment's group must be one of the
                ' sale's own groups in planosIndexadoresDaVenda. Without a plan,
                ' GrupoPlanoIndexadorValido decides, and its message states that the value must be
                ' 1.
                If vendaPossuiPlanoIndexador Then
                    If Not validacaoVenda.PlanoIndexadorExisteNaVenda(Me.GrupoPlanoIndexador, planosIndexadoresDaVenda) Then
                        valido = False
                        _inconsistencias.Add("    - O grupo [" & Me.GrupoPlanoIndexador & "] de plano indexador da parcela não existe nos grupos cadastrados na venda.")
                    End If
                Else
                    If Not validacaoVenda.GrupoPlanoIndexadorValido(Me.GrupoPlanoIndexador) Then
                        valido = False
                        _inconsistencias.Add("    - O grupo [" & Me.GrupoPlanoIndexador & "] de plano indexador da parcela, na venda que não possui plano indexador, deve possuir valor 1.")
                    End If
                End If

                ' Links the sale-level cobraJurosAnual setting to this installment's amortization
                ' and second rate. It runs before the second-rate block, so it sees the rate
                ' exactly as it was provided.
                If Not validacaoVenda.ValideRegraParcelaDeVendaComJurosAnual(cobraJurosAnual, Me.Amortizacao, Me.TaxaSegundoJuros) Then
                    valido = False
                    _inconsistencias.Add("    - Se a configuração da venda [O cálculo de juros não será mensal] está marcada na venda, não pode ter parcelas do tipo SAC ou PRICE e também não pode utilizar a 2ª taxa de juros.")
                End If

                ' The second-rate block runs only when TaxaSegundoJuros is above zero. If
                ' utilizaSegundaTaxaDeJuros is False, a single message is produced and none of the
                ' dependent date checks run.
                If validacaoVenda.ValorMaiorQueZero(Me.TaxaSegundoJuros) Then

                    If utilizaSegundaTaxaDeJuros Then

                        ' When a second rate is used, the first rate must also be positive and
                        ' both start dates must be filled.
                        If Not validacaoVenda.ValorMaiorQueZero(Me.TaxaPrimeiroJuros) Then
                            valido = False
                            _inconsistencias.Add("    - A 1ª taxa de juros deve ser maior que zero quando usar a 2ª taxa de juros.")
                        End If

                        If Not validacaoVenda.PreencheuData(Me.DataInicioSegundoJuros) Then
                            valido = False
                            _inconsistencias.Add("    - A data início da 2ª taxa de juros deve ser preenchida.")
                        End If

                        ' Repeats the earlier requirement for DataInicioPrimeiroJuros, so a
                        ' missing date gives two messages whenever this branch runs.
                        If Not validacaoVenda.PreencheuData(Me.DataInicioPrimeiroJuros) Then
                            valido = False
                            _inconsistencias.Add("    - A data início da 1ª taxa de juros deve ser preenchida.")
                        End If

                        ' The order of the two start dates is checked only when both exist. A
                        ' missing date is reported by its own message above, and Nothing never
                        ' reaches the comparison.
                        If Me.DataInicioPrimeiroJuros IsNot Nothing AndAlso Me.DataInicioSegundoJuros IsNot Nothing Then

                            If Not validacaoVenda.ValidarDataPrimeiroJurosComDataSegundoJuros(Me.DataInicioPrimeiroJuros, Me.DataInicioSegundoJuros) Then
                                valido = False
                                _inconsistencias.Add("    - A data início da 2ª taxa de juros deve ser maior que data início da 1ª taxa de juros, pelo menos um mês.")
                            End If
                        End If

                        ' Repeats the earlier DataPrimeiraParcelaGrupo requirement with wording
                        ' specific to the second rate, so an empty date is reported twice when
                        ' this branch runs.
                        If Not validacaoVenda.PreencheuData(Me.DataPrimeiraParcelaGrupo) Then
                            valido = False
                            _inconsistencias.Add("    - Quando está utilizando a 2ª taxa de juros, a data de início da parcela deve ser preenchida.")
                        End If

                        ' The helper also gets the amortization. The message ties this rule to
                        ' Price and SAC groups, where the installment's start must be on or after
                        ' the second rate's start.
                        If Me.DataPrimeiraParcelaGrupo IsNot Nothing AndAlso Me.DataInicioSegundoJuros IsNot Nothing Then
                            If Not validacaoVenda.ValidarDataDeInicioDaParcelaComDataSegundoJuros(Me.Amortizacao, Me.DataPrimeiraParcelaGrupo, Me.DataInicioSegundoJuros) Then
                                valido = False
                                _inconsistencias.Add("    - O grupo de parcelas do tipo [" & Me.TipoParcela & "] tem amortização do tipo PRICE ou SAC, então a data de início da parcela deve ser maior ou igual a data início da 2ª tx. juros.")
                            End If
                        End If

                    Else
                        ' A positive second rate is refused outright by the
                        ' utilizaSegundaTaxaDeJuros setting, whatever dates come with it.
                        valido = False
                        _inconsistencias.Add("    - O sistema está configurado para não permitir a utilização da 2ª taxa de juros.")
                    End If

                Else
                    ' Writes to the object: when there is no positive second rate, any start date
                    ' given for it is cleared, so the installment does not keep a date with no
                    ' rate.
                    Me.DataInicioSegundoJuros = Nothing
                End If

                ' The index, the preferred payment means and the bank configuration are each
                ' matched against a list supplied by the caller. Each reports its own code in the
                ' message.
                If Not validacaoVenda.ValideExisteIndiceDaParcela(Me.IndiceReajuste, dominioDeIndices) Then
                    valido = False
                    _inconsistencias.Add("    - O indice [" & Me.IndiceReajuste & "] está inativo ou não está cadastrado no sistema.")
                End If

                If Not validacaoVenda.ValideExisteMeioDeRecebimentoDaParcela(Me.MeioRecebimentoPreferencial, dominioMeiosRecebimento) Then
                    valido = False
                    _inconsistencias.Add("    - O meio preferencial de recebimento [" & Me.MeioRecebimentoPreferencial & "] da parcela não é válido.")
                End If

                ' Proposal sales skip both billing-client checks. Otherwise the person must exist
                ' first, and only then must it be one of the sale's billing clients in
                ' dominioClienteCobranca. The person's description is looked up only for the
                ' second message, so it is never requested for an unknown code.
                If Not vendaDeProsposta Then
                    If Not objetoGerPessoas.VerificarSePessoaExiste(Me.ClienteCobrancaNum) Then
                        valido = False
                        _inconsistencias.Add("    - O código " & Me.ClienteCobrancaNum & " do cliente de cobrança não está cadastrado no sistema.")
                    ElseIf Not validacaoVenda.ValideExisteClienteCobrancaDaParcela(Me.ClienteCobrancaNum, dominioClienteCobranca) Then
                        valido = False
                        _inconsistencias.Add("    - O código " & Me.ClienteCobrancaNum & " - [" & objetoGerPessoas.ConsultarDescricaoPessoa(Me.ClienteCobrancaNum) & "], não está definido como cliente de cobrança da venda " & numVenda & " da obra " & obra)
                    End If
                End If

                ' The message includes the empresa code passed in, next to the configuration code
                ' from PadraoCobranca.
                If Not validacaoVenda.ValideExisteConfiguracaoBancaria(Me.PadraoCobranca, dominioConfiguracoesBancaria) Then
                    valido = False
                    _inconsistencias.Add("    - A configuração bancária [" & Me.PadraoCobranca & "] está inativa ou não está cadastrada para a empresa [" & empresa & "].")
                End If

                ' Applies to every installment, received or not. The pending and confirmed
                ' cost-discount amounts are added together before being compared with the
                ' DescontosDeCusta list. For example, 30.00 pending plus 20.00 confirmed is
                ' compared as 50.00.
                If Not validacaoVenda.ValidarValorDescontoCustasAReceber((Me.ValorDescontoCusta + Me.ValorDescontoCustaConfirmado), Me.DescontosDeCusta) Then
                    valido = False
                    _inconsistencias.Add("    - O valor do desconto de custas na parcela não pode ser diferente do somatório da lista dos descontos de custas da planilha de importação.")
                End If

                ' Tax discounts use the same add-then-compare step: pending plus confirmed,
                ' compared with DescontosDeImposto.
                If Not validacaoVenda.ValidarValorDescontoDeImpostoAReceber((Me.ValorDescontoImposto + Me.ValorDescontoImpostoConfirmado), Me.DescontosDeImposto) Then
                    valido = False
                    _inconsistencias.Add("    - O valor do desconto de imposto na parcela não pode ser diferente do somatório da lista dos descontos de imposto da planilha de importação.")
                End If

#End Region

#Region "Dados Recebidos"

                ' Received installments: every amount field is checked, most of them for range,
                ' sign and two decimal places. The correction amounts (plain, late and embedded)
                ' and the contractual interest amounts (plain and embedded), each in pending and
                ' confirmed form, get only the range and decimal checks, so negative values for
                ' them pass.
                If Me.ParcelaRecebida.Equals(EnumeradoresVenda.SimNao.Sim) Then

                    '■ Descontos
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoCondicional) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto condicional da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    ' A conditional discount may be zero but not negative, as with every amount
                    ' checked with ValorMaiorOuIgualZero.
                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoCondicional) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto condicional da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoCondicional, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto condicional da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The confirmed cost and tax discounts are checked here for their own range,
                    ' sign and precision. Their sums were already compared with the discount lists
                    ' before this block.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoCustaConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de custas confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoCustaConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de custas confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoCustaConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de custas confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoImpostoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de imposto confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoImpostoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de imposto confirmado da parcela não pode ser negativo.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoImpostoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto condicional da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The confirmed principal gets the same three checks as the pending principal
                    ' checked earlier for every installment.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorPrincipalConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor principal confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorPrincipalConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor principal confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorPrincipalConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor principal confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The surcharge and the plain discount, each in pending and confirmed form,
                    ' get the full range, sign and decimal checks.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorAcrescimo) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acréscimo da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorAcrescimo) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acrescimo da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorAcrescimo, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acrescimo da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorAcrescimoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acréscimo confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorAcrescimoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acrescimo confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorAcrescimoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de acrescimo confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDesconto) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDesconto) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDesconto, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The late correction amounts get only the range and two-decimal checks; their
                    ' sign is not tested.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecaoAtraso) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção por atraso da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecaoAtraso, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção por atraso da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecaoAtrasoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção por atraso confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecaoAtrasoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção por atraso confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The embedded correction, pending and confirmed, is likewise checked only for
                    ' range and two decimals.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecaoEmbutida) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção embutida da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecaoEmbutida, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção embutida da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecaoEmbutidaConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção embutida confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecaoEmbutidaConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção embutida confirmado deve ter apenas 2 casas decimais.")
                    End If

                    ' Late interest and its confirmed value get all three checks, unlike the
                    ' contractual interest amounts that follow.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosAtraso) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorJurosAtraso) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosAtraso, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosAtrasoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorJurosAtrasoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosAtrasoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros por atraso confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The contractual interest amounts, plain and embedded, pending and confirmed,
                    ' get range and decimal checks only.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosContrato) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosContrato, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosContratoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosContratoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosContratoEmbutido) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais embutido da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosContratoEmbutido, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais embutido da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorJurosContratoEmbutidoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais embutido confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorJurosContratoEmbutidoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de juros contratuais embutido confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The fine and its confirmed value must be in range, not negative, and have at
                    ' most two decimal places.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorMulta) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorMulta) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorMulta, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorMultaConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorMultaConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorMultaConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de multa confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The plain correction, pending and confirmed, is checked for range and two
                    ' decimals but not for sign.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecao) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecao, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorCorrecaoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorCorrecaoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de correção confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' The advance-payment discount, pending and confirmed, gets the full three
                    ' checks.
                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoAdiantamento) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoAdiantamento) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoAdiantamento, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento da parcela deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDescontoAdiantamentoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento confirmado da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If

                    If Not validacaoVenda.ValorMaiorOuIgualZero(Me.ValorDescontoAdiantamentoConfirmado) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento confirmado da parcela não pode ser negativo!.")
                    End If

                    If Not validacaoGeral.ValidarQuantidadeDeCasasDecimais(Me.ValorDescontoAdiantamentoConfirmado, 2) Then
                        valido = False
                        _inconsistencias.Add("    - O valor de desconto de adiantamento confirmado da parcela deve ter apenas 2 casas decimais.")
                    End If

                    ' Four cross-checks with the receipts list. First, the cost and tax discount
                    ' lists are each compared with Recebimentos. Then the confirmed cost and tax
                    ' discount values are each compared with it. They run before the
                    ' empty-receipts check below, so Recebimentos reaches these helpers even when
                    ' it is Nothing or empty.
                    If Not validacaoVenda.ValidarValorDescontoCustas(Me.DescontosDeCusta, Me.Recebimentos) Then
                        valido = False
                        _inconsistencias.Add("    - O valor do desconto de custas na parcela não pode ser diferente do somatório da lista dos descontos de custas e também da lista de recebimentos da planilha de importação.")
                    End If

                    If Not validacaoVenda.ValidarValorDescontoDeImposto(Me.DescontosDeImposto, Me.Recebimentos) Then
                        valido = False
                        _inconsistencias.Add("    - O valor do desconto de imposto na parcela não pode ser diferente do somatório da lista dos descontos de imposto e também da lista de recebimentos da planilha de importação.")
                    End If

                    If Not validacaoVenda.ValidarValorDescontoDeCustaConfirmado(Me.ValorDescontoCustaConfirmado, Me.Recebimentos) Then
                        valido = False
                        _inconsistencias.Add("    - O valor do desconto de custa confirmado da parcela não pode ser diferente do somatório da lista dos valores descontos de imposto dos recebimentos")
                    End If

                    If Not validacaoVenda.ValidarValorDescontoDeImpostoConfirmado(Me.ValorDescontoImpostoConfirmado, Me.Recebimentos) Then
                        valido = False
                        _inconsistencias.Add("    - O valor do desconto de imposto confirmado da parcela não pode ser diferente do somatório da lista dos valores descontos de imposto dos recebimentos")
                    End If

#Region "Validação dos recebimentos"

                    ' A received installment needs at least one receipt. When there are none, the
                    ' total comparisons and the per-receipt loop are skipped and this single
                    ' message is reported.
                    If Me.Recebimentos Is Nothing OrElse Me.Recebimentos.Count <= 0 Then
                        valido = False
                        _inconsistencias.Add("    - Parcela está recebida, mas não possui dados de recebimento preenchido.")
                    Else

                        ' TotalRecebimentosParcela must be positive. The message spells out that
                        ' total: principal, contractual interest, correction, surcharge, boleto
                        ' fee, fine, late interest and late correction, each pending plus
                        ' confirmed, minus all discounts.
                        If Not validacaoVenda.ValorMaiorQueZero(Me.TotalRecebimentosParcela) Then
                            valido = False
                            _inconsistencias.Add("    - O valor total recebido deve ser maior que zero [(ValorPrincipal + ValorPrincipalConfirmado + ValorJurosContrato + ValorJurosContratoConfirmado + ValorCorrecao + ValorCorrecaoConfirmado + ValorAcrescimo + ValorAcrescimoConfirmado + ValorTaxaBoleto + ValorTaxaBoletoConfirmado + ValorMulta + ValorMultaConfirmado + ValorJurosAtraso + ValorJurosAtrasoConfirmado + ValorCorrecaoAtraso + ValorCorrecaoAtrasoConfirmado) - (ValorDesconto + ValorDescontoConfirmado + ValorDescontoCusta + ValorDescontoCustaConfirmado + ValorDescontoImposto + ValorDescontoImpostoConfirmado + ValorDescontoCondicional + ValorDescontoCondicionalConfirmado)) > 0].")
                        End If

                        ' Compared with Equals, so there is no tolerance. Receipts adding up to
                        ' 100.00 against an installment total of 100.01 fail. The message shows
                        ' both values formatted with "0,0.00", whose separators follow the current
                        ' culture.
                        If Not (Me.TotalRecebimentos.Equals(Me.TotalRecebimentosParcela)) Then
                            valido = False
                            _inconsistencias.Add("    - A soma de todos os recebimentos [R$ " & Me.TotalRecebimentos.ToString("0,0.00") & "] está diferente do valor total recebido [R$ " & Me.TotalRecebimentosParcela.ToString("0,0.00") & "] definido na parcela.")
                        End If

                        ' Uses the same exact comparison between the deposited receipts and the
                        ' confirmed amounts minus the confirmed discounts.
                        If Not (Me.TotalRecebimentosDepositados.Equals(Me.TotalConfirmado)) Then
                            valido = False
                            _inconsistencias.Add("    - A soma dos recebimentos depositados é de [R$ " & Me.TotalRecebimentosDepositados.ToString("0,0.00") & "], diferente da soma dos valores confirmados [R$ " & Me.TotalConfirmado.ToString("0,0.00") & "] [(ValorPrincipalConfirmado + ValorJurosContratoConfirmado + ValorCorrecaoConfirmado + ValorAcrescimoConfirmado + ValorTaxaBoletoConfirmado + ValorMultaConfirmado + ValorJurosAtrasoConfirmado + ValorCorrecaoAtrasoConfirmado) - (ValorDescontoConfirmado + ValorDescontoCustaConfirmado + ValorDescontoImpostoConfirmado + ValorDescontoCondicionalConfirmado))].")
                        End If

                        ' Each receipt validates itself with the sale context. A failing receipt
                        ' adds a header with its Numero and Contador and then its own messages, so
                        ' the output stays grouped by receipt.
                        For Each recebimento In Me.Recebimentos
                            If Not recebimento.EstaValido(empresa, CDate(dataDaVenda), historicoContabilObrigatorio, dominioCap, obra, codigoCliente, vendaDeProsposta) Then
                                valido = False
                                _inconsistencias.Add("    - Recebimento Inconsistente (Número: " & recebimento.Numero & " Contador: " & recebimento.Contador & "):")
                                _inconsistencias.AddRange(recebimento.Inconsistencias)
                            End If
                        Next
                    End If

#End Region

                    ' The points-based receipt type is optional. When it is set it must be a known
                    ' type. Only the EmDia type then requires GrupoDescontoPontuacao to be set and
                    ' at least 1.
                    If Not IsNothing(Me.RecebimentoPontuacao) Then
                        If Not validacaoVenda.ExisteTipoRecebimentoPontuacao(Me.RecebimentoPontuacao) Then
                            valido = False
                            _inconsistencias.Add("    - O tipo de recebimento por pontuação deve ser 0, 1 ou 2 [0 - Em dia], [1 - Em atraso] ou [2 - Desconto total]")
                        Else
                            If Me.RecebimentoPontuacao.Equals(EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia) Then
                                ' IsNothing is tested first with OrElse, so the comparison never
                                ' runs on an empty group.
                                If IsNothing(Me.GrupoDescontoPontuacao) OrElse (Me.GrupoDescontoPontuacao <= 0) Then
                                    valido = False
                                    _inconsistencias.Add("    - Ao definir o tipo de recebimento por pontuação como [1 - Em atraso] ou [2 - Desconto total] o grupo de desconto por pontuação deverá ser maior ou igual a 1")
                                End If
                            End If
                        End If
                    End If

#Region "Parcela não recebida"

                Else

                    ' Not received: the points type, the points discount group and the receipts
                    ' must all be absent. Each one present gives its own message.
                    If Not IsNothing(Me.RecebimentoPontuacao) Then
                        valido = False
                        _inconsistencias.Add("    - Parcela não está recebida, mas possui dados de tipo de recebimento por pontuação")
                    End If

                    If Not IsNothing(Me.GrupoDescontoPontuacao) Then
                        valido = False
                        _inconsistencias.Add("    - Parcela não está recebida, mas possui dados de grupo de desconto por pontuação")
                    End If

                    If Me.Recebimentos IsNot Nothing AndAlso Me.Recebimentos.Count > 0 Then
                        valido = False
                        _inconsistencias.Add("    - Parcela não está recebida, mas possui dados de recebimento preenchido.")
                    End If

                End If

#End Region

#End Region

#Region "Dados obrigatórios / Caps"

                ' Each of the thirteen CAP fields is handled the same way. It must first be
                ' informed, and only then is it looked up in dominioCap, so each CAP gives at most
                ' one message. These checks run for every installment, received or not.
                If Not validacaoVenda.FoiInformadoCap(Me.CapPrincipal) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP principal da parcela não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapPrincipal, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP principal da parcela informado está inativo ou não está cadastrado.")
                End If

                ' The surcharge CAP follows the same informed-then-exists sequence against
                ' dominioCap.
                If Not validacaoVenda.FoiInformadoCap(Me.CapAcrescimo) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de acréscimo da parcela não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapAcrescimo, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de acréscimo da parcela informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapCorrecao) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de correção da parcela não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapCorrecao, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de correção da parcela informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapCorrecaoAtraso) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de correção por atraso não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapCorrecaoAtraso, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de correção por atraso informado está inativo ou não está cadastrado.")
                End If

                ' The discount CAPs (plain, conditional, advance payment and cost) are each
                ' required and each must exist in dominioCap.
                If Not validacaoVenda.FoiInformadoCap(Me.CapDesconto) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto na parcela não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapDesconto, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto na parcela informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapDescontoCondicional) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto condicional não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapDescontoCondicional, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto condicional informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapDescontoAntecipacao) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto por antecipação não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapDescontoAntecipacao, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto por antecipação informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapDescontoCusta) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto de custas não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapDescontoCusta, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de desconto de custas informado está inativo ou não está cadastrado.")
                End If

                ' The interest, late-interest, fine, transfer and boleto-fee CAPs complete the set
                ' with the same two-step check.
                If Not validacaoVenda.FoiInformadoCap(Me.CapJuros) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de juros da parcela não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapJuros, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de juros da parcela informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapJurosAtraso) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de juros por atraso não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapJurosAtraso, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de juros por atraso informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapMulta) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de multa não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapMulta, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de multa informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapRepasse) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de repasse não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapRepasse, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP de repasse informado está inativo ou não está cadastrado.")
                End If

                If Not validacaoVenda.FoiInformadoCap(Me.CapTaxaBoleto) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP taxa de boleto não foi informado.")
                ElseIf Not validacaoVenda.ExisteCap(Me.CapTaxaBoleto, dominioCap) Then
                    valido = False
                    _inconsistencias.Add("    - O CAP taxa de boleto informado está inativo ou não está cadastrado.")
                End If

#End Region

                ' Writes to the object instead of reporting. When the helper, given the extension
                ' date and the received flag, returns False, DataProrrogacao takes the due date
                ' and no message is added.
                If Not validacaoVenda.DataDeProrrogacaoEstaPreenchidaParaParcelaAReceber(Me.DataProrrogacao, Me.ParcelaRecebida) Then
                    Me.DataProrrogacao = Me.DataVencimento
                End If

                ' Rental period start. When filled, it is allowed only for sales of type
                ' NaoInformado, Aluguel, AluguelGarantido or AluguelShopping, or for type 0
                ' installments. When empty, it is required for Aluguel, AluguelGarantido and
                ' AluguelShopping sales and for type 0 installments. NaoInformado allows the date
                ' but does not require it. For example, an Aluguel sale with a type 5 installment
                ' and no date fails.
                If validacaoVenda.PreencheuData(Me.DataInicioPeriodoAluguel) Then
                    If Not ((tipoDavenda = EnumeradoresVenda.TipoDeVenda.NaoInformado OrElse
                             tipoDavenda = EnumeradoresVenda.TipoDeVenda.Aluguel OrElse
                             tipoDavenda = EnumeradoresVenda.TipoDeVenda.AluguelGarantido OrElse
                             tipoDavenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping) Or
                            Me.TipoParcela = "0") Then

                        valido = False
                        _inconsistencias.Add("    - A data de início do período de aluguel só pode ser informada caso a venda seja do tipo Aluguel, Aluguel Garantido e Aluguel Shopping ou o tipo da parcela seja Seguro.")

                    End If
                ElseIf (tipoDavenda = EnumeradoresVenda.TipoDeVenda.Aluguel OrElse
                        tipoDavenda = EnumeradoresVenda.TipoDeVenda.AluguelGarantido OrElse
                        tipoDavenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping) Or
                        Me.TipoParcela = "0" Then

                    valido = False
                    _inconsistencias.Add("    - A data de início do período de aluguel deve ser informada caso a venda seja do tipo Aluguel, Aluguel Garantido e Aluguel Shopping ou o tipo da parcela seja Seguro. Por favor confira se a data foi preenchida ou se a data está entre o seguinte período: de 01/01/1900 à 31/12/2200 ")
                End If
                '.tipoDaVenda = 5 - Aluguel shopping
                '.tipoParcela <> '1'-Custas
                '.tipoParcela deve estar categorizado
                If tipoDavenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping AndAlso Me.TipoParcela <> "1" AndAlso Not validacaoVenda.ParcelaTemCategoria(Me.TipoParcela, colecaoTipoCategoriaParcela) Then
                    ' The category lookup uses the same colecaoTipoCategoriaParcela as the type
                    ' check at the start, so a type can exist and still have no category.
                    valido = False
                    _inconsistencias.Add("    " & $"- O tipo de parcela [{Me.TipoParcela}] não está categorizado, vendas do tipo 5 - Aluguel shopping todas parcelas devem ser categorizadas, com excessão de 1 - Custas!")
                End If

#Region "Dados do desconto condicional"

                ' The conditional discount data is optional. When present, it validates itself
                ' using the installment numbers, the type and the total before discounts, and its
                ' messages follow a header line.
                If Me.DadosDescontoCondicional IsNot Nothing Then
                    If Not Me.DadosDescontoCondicional.EstaValido(Me.NumeroParcela, Me.NumeroParcelaGeral, Me.TipoParcela, Me.TotalRecebimentosParcelaSemDesconto) Then
                        valido = False
                        _inconsistencias.Add("    - Desconto Condicional Inconsistente:")
                        _inconsistencias.AddRange(Me.DadosDescontoCondicional.Inconsistencias)
                    End If
                End If

#End Region

#Region "Desconto de imposto"

                ' Three tax-discount rules are checked and reported separately: duplicates in the
                ' list, a total that reaches the installment value, and each item's own rules.
                If validacaoVenda.ExisteDescontoDeImpostoDuplicado(Me.DescontosDeImposto) Then
                    valido = False
                    _inconsistencias.Add("    - Existe desconto de imposto duplicado na parcela.")
                End If

                ' Compares ValorTotalDescontoImposto with TotalRecebimentosParcelaSemDesconto, the
                ' total before discounts that is also given to the conditional and cost discount
                ' validators.
                If validacaoVenda.DescontoDeImpostoMaiorIgualQueValorDaParcela(Me.ValorTotalDescontoImposto, Me.TotalRecebimentosParcelaSemDesconto) Then
                    valido = False
                    _inconsistencias.Add("    - O valor do desconto de imposto não pode ser maior que o valor da parcela.")
                End If

                ' For Each over Nothing throws, so DescontosDeImposto must be a list, possibly
                ' empty, whenever this method runs. The same holds for DescontosDeCusta and
                ' Prorrogacoes below.
                For Each desconto As DescontoDeImposto In Me.DescontosDeImposto
                    If Not desconto.EstaValido(Me.TipoParcela, historicoContabilObrigatorio, dominioTipoParcelaSemDescontoImposto, Me.NumeroParcela, dominioCap) Then
                        valido = False
                        _inconsistencias.Add("    - Desconto de Imposto Inconsistente:")
                        _inconsistencias.AddRange(desconto.Inconsistencias)
                    End If
                Next

#End Region

#Region "Desconto de Custa"

                For Each desconto As DescontoDeCustas In Me.DescontosDeCusta
                    ' Each cost discount gets the total before discounts, the sale date, the
                    ' installment numbers and type, and dominioCap. A failing one adds a header
                    ' and then its own messages.
                    If Not desconto.EstaValido(Me.TotalRecebimentosParcelaSemDesconto, CDate(dataDaVenda), Me.NumeroParcela, Me.NumeroParcelaGeral, Me.TipoParcela, dominioCap) Then
                        valido = False
                        _inconsistencias.Add("    - Inconsistências no desconto de custas:")
                        _inconsistencias.AddRange(desconto.Inconsistencias)
                    End If
                Next

#End Region

#Region "Prorrogação"
                ' Extensions validate without arguments. Every failing extension adds the same
                ' header before its messages, so several failing extensions repeat that header.
                For Each prorrogacao As ProrrogacaoDaParcela In Me.Prorrogacoes
                    If Not prorrogacao.EstaValida Then
                        valido = False
                        _inconsistencias.Add("    - Inconsistências nas prorrogações:")
                        _inconsistencias.AddRange(prorrogacao.Inconsistencias)
                    End If
                Next
#End Region

                ' Reached only after every check has run. valido is False if any single check
                ' failed, and _inconsistencias then holds all the reasons.
                Return valido

            Catch ex As Exception
                ' Rethrows the original exception unchanged. The caller gets no result, and
                ' _inconsistencias keeps whatever messages were added before the failure.
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
