' Validates a sale before it is saved. It runs every business rule over the sale's own fields,
' then over its clients, items, commissions, parcels, indexing plans, insurances, sureties, taxes,
' comments and receivables configuration. A failing rule sets the result to False and appends a
' Portuguese message to _inconsistencias, so one call gathers every problem instead of stopping at
' the first. The caller supplies the lists of valid codes, and the code hands them down to each
' child object's own EstaValido/EstaValida; each child's messages are merged under a header line.
' When the result is False or an exception escapes, each personalized unit among the items has its
' status restored through GerPersonalizacoes before returning or rethrowing.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Validacoes
Namespace ObjetosDeNegocio.Venda
Partial Public Class Venda
    Implements System.IDisposable

#Region "Metodos"
#Region "EstaValida"
    ''' <summary>
    ''' Returns True only when no rule fails; the messages for every failure are left in
    ''' _inconsistencias. The dominio* lists hold the codes accepted for each field and are only
    ''' used for membership tests, here or in the child validators. listaVpsNegativas is passed to
    ''' each item's EstaValido, and NumVenda and vendaDeProposta are passed to each parcel's
    ''' EstaValida.
    ''' </summary>
    Public Function EstaValida(utilizaSegundaTaxaDeJuros As Boolean,
                               colecaoTipoCategoriaParcela As Dictionary(Of String, Byte?),
                               dominioTipoDeCusta As List(Of Integer),
                               dominioFrequenciaDeVencimento As List(Of String),
                               dominioConfiguracoesBancaria As List(Of Integer),
                               dominioDeIndices As List(Of String),
                               dominioTipoParcelaSemDescontoImposto As List(Of String),
                               dominioStatusDeCobranca As List(Of Integer),
                               dominioStatusDaEscritura As List(Of Integer),
                               dominioDivulgacao As List(Of Integer),
                               historicoContabilObrigatorio As Boolean,
                               vaiTrocarNumeroDaVenda As Boolean,
                               dominioCap As List(Of String),
                               dominioFinalidade As List(Of Integer),
                               ByRef listaVpsNegativas As List(Of PlanVenInfo),
                               ByRef dominioCodigoServico As List(Of Integer),
                               dominioMeioRecebimento As List(Of Integer),
                               dominioClienteCobranca As List(Of Integer),
                               NumVenda As Integer,
                               Optional vendaDeProposta As Boolean = False) As Boolean
        ' Starts optimistic and is only ever set to False, never back to True, so the final value
        ' is the AND of all checks; every check still runs after an earlier failure.
        Dim r As Boolean = True
        ' Helpers for the whole call: the rule validators, the fiscal-closing check, the
        ' unit-detail lookups used for the multi-ownership check, and the configuration and
        ' commission lookups used for the seller check.
        Dim validador As New ValidacoesDaVenda
        Dim validadorGeral As New ValidacoesGerais
        Dim valorSomatoriaItens As Decimal
        Dim gerFechamFiscal As New GerFechamFiscal
        Dim resultadoExecucao As New ResultadoExecucao
        Dim gerPersonalizacoes As New GerPersonalizacoes
        Dim unidadeDetalheServico As New Repositorio.UnidadeDetalhe
        Dim unidadeDetalheBanco As New Repositorio.UnidadeDetalhe
        Dim unidadeDetalheInfo As New Repositorio.UnidadeDetalheInfo
        Dim gerVendasGerenciador As New Vendas.Gerenciadores.GerVenda
        Dim gerComissao As New GerComissao
        Try
            ' Replaces the message list on every call, so messages from an earlier validation
            ' never mix with this run's.
            _inconsistencias = New List(Of String)

            'Verifica obra
            If String.IsNullOrEmpty(Obra) Then
                r = False
                _inconsistencias.Add("- A obra da venda não foi informada.")
            ElseIf Not validadorGeral.TestarQuantidadeDeCaracteres(Obra, 5) Then
                r = False
                _inconsistencias.Add("- A obra da venda inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            Else
                'Verifica a data da venda e se o número da venda já existe
                If validador.DataDaVendaEstaMenorDataInicioObra(Empresa, Obra, DataDaVenda.Value) Then
                    r = False
                    _inconsistencias.Add("- A data da venda [" & DataDaVenda & "] não pode se menor que a data de início da obra [Código obra: " & Obra & "].")
                End If
                ' When the sale number is about to be replaced, the current number's existence in
                ' the same company and Obra is irrelevant, so the duplicate check is skipped.
                If Not vaiTrocarNumeroDaVenda Then
                    If validador.ExisteNumeroDaVenda(Empresa, Obra, Numero) Then
                        r = False
                        _inconsistencias.Add("- O número da venda já existe para a mesma empresa e obra.")
                    End If
                End If
            End If

            'Verifica se data de cadastro da venda já fechou 
            resultadoExecucao = gerFechamFiscal.FechouCaixaContabil(Me.DataDaVenda.Value, 1, Empresa, Me.DataDaVenda.Value, 0, 0, "", True)
            If Not resultadoExecucao.Sucesso Then
                r = False
                _inconsistencias.Add(resultadoExecucao.Mensagem & "")
            End If

            If Not validador.PreencheuData(Me.DataDeCadastro) Then
                r = False
                _inconsistencias.Add("- A data de cadastro da venda não está preenchida.")
            End If

            If String.IsNullOrEmpty(Me.ObraFiscal) Then
                r = False
                _inconsistencias.Add("- A obra fiscal da venda não foi informada.")
            End If

            ' A missing seller code gets one of two messages: one when no CPF/CNPJ was given at
            ' all, and one when a CPF/CNPJ was given but did not resolve to a registered seller
            ' code.
            If Not Me.CodigoVendedor.HasValue Then
                r = False
                If String.IsNullOrEmpty(Me.CpfCnpjVendedor) Then
                    _inconsistencias.Add("- O CPF/CNPJ do vendedor não foi informado.")
                Else
                    _inconsistencias.Add("- O código do vendedor com CPF/CNPJ [" & CpfCnpjVendedor & "] não está cadastrado ou não foi informado.")
                End If
            ElseIf gerVendasGerenciador.ConfigGeralBuscarApenasVendedoresQuePossuemHierarquia(Empresa) Then
                ' Builds two OR-joined filter strings from the items. For products 10 and 20 the
                ' first becomes "(NumProd_cpr = 10) OR (NumProd_cpr = 20)". For company 1 and
                ' product 10 with personalization 3, the second gets the term "(EmpresaUnid_cup =
                ' 1 AND ProdUnid_cup = 10 AND NumPerUnid_cup = 3)". EOF on the result means no
                ' model matched.
                If gerComissao.ConsultarModelosComissaoVendedor(Me.CodigoVendedor, Empresa, Obra, DataDaVenda.Value, Me.Parcelas.Count, $"{String.Join(" OR ", Me.Itens.Select(Function(i) $"(NumProd_cpr = {i.CodigoProduto})"))}", $"{String.Join(" OR ", Me.Itens.Select(Function(i) $"(EmpresaUnid_cup = {Empresa} AND ProdUnid_cup = {i.CodigoProduto} AND NumPerUnid_cup = {i.CodigoPersonalizacao})"))}").EOF Then
                    r = False
                    _inconsistencias.Add("- O código (" & Me.CodigoVendedor & ") do vendedor não está em uma estrutura de comissão.")
                End If
            End If
            'Verifica o ValorTotal
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.ValorTotal) Then
                r = False
                _inconsistencias.Add("- O valor da venda inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            ' ValorTotal must be strictly positive, while the other amounts below only need to be
            ' zero or more.
            If Not validador.ValorMaiorQueZero(Me.ValorTotal) Then
                r = False
                _inconsistencias.Add("- O valor da venda não pode ser negativo ou zerado.")
            End If
            'Verifica o PercentualJurosAtraso
            If Not validadorGeral.EstaNoIntervaloPercentual(Me.PercentualJurosAtraso) Then
                r = False
                _inconsistencias.Add("- O valor do juros inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.PercentualJurosAtraso) Then
                r = False
                _inconsistencias.Add("- O valor do juros não pode ser negativo.")
            End If
            'Verifica a Multa
            If Not validadorGeral.EstaNoIntervaloPercentual(Me.Multa) Then
                r = False
                _inconsistencias.Add("- O valor da multa inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.Multa) Then
                r = False
                _inconsistencias.Add("- O valor da multa não pode ser negativo.")
            End If
            'Verifica o Desconto
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.Desconto) Then
                r = False
                _inconsistencias.Add("- O valor do desconto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.Desconto) Then
                r = False
                _inconsistencias.Add("- O valor do desconto não pode ser negativo.")
            End If
            'Verifica o usuário
            If String.IsNullOrEmpty(Usuario) Then
                r = False
                _inconsistencias.Add("- O usuário não foi informado.")
            ElseIf Not validadorGeral.TestarQuantidadeDeCaracteres(Usuario, 8) Then
                r = False
                _inconsistencias.Add("- O usuário inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            'Verifica o StatusVenda
            If Not validador.ExisteStatusDaVenda(StatusVenda) Then
                r = False
                _inconsistencias.Add("- O status [" & StatusVenda & "] não existe. A venda deve ter o status: 0 - Normal, 1 - Cancelada, 3 - Quitado ou 4 - Em acerto.")
            End If
            'Verifica o StatusEscritura
            For Each statusDaEscritura In Me.StatusEscritura
                If Not validador.StatusDaEscrituraEstaValido(statusDaEscritura, dominioStatusDaEscritura) Then
                    r = False
                    _inconsistencias.Add("- O status da escritura [" & statusDaEscritura & "] é inválido pois não está cadastrado no sistema.")
                End If
            Next
            'Verifica o StatusCobranca
            For Each statusDeCobranca In Me.StatusCobranca
                If Not validador.StatusDeCobrancaEstaValido(statusDeCobranca, dominioStatusDeCobranca) Then
                    r = False
                    _inconsistencias.Add("- O status de cobrança [" & statusDeCobranca & "] é inválido pois não está cadastrado no sistema.")
                End If
            Next
            'Verifica os CodigoDeDivulgacao
            If Not CodigoDeDivulgacao = 0 Then
                If CodigoDeDivulgacao.HasValue AndAlso Not validador.CodigoDivulgacaoEstaValido(Me.CodigoDeDivulgacao, dominioDivulgacao) Then
                    r = False
                    _inconsistencias.Add("- O código de divulgação informado é inválido pois não está cadastrado no sistema.")
                End If
            End If
            'Verifica o CodigoFinalidade
            If Me.CodigoFinalidade IsNot Nothing Then
                If Me.CodigoFinalidade > 0 Then
                    If Not validador.ExisteCodigoFinalidade(Me.CodigoFinalidade, dominioFinalidade) Then
                        r = False
                        _inconsistencias.Add("- O código da finalidade informado é inválido pois não está cadastrado no sistema.")
                    End If
                End If
            End If
            'Verifica o CodigoServico
            If Me.CodigoServico IsNot Nothing Then
                If Me.CodigoServico > 0 Then
                    If Not validador.ExisteCodigoServico(Me.CodigoServico, dominioCodigoServico) Then
                        r = False
                        _inconsistencias.Add("- O código do serviço informado não está cadastrado no sistema.")
                    End If
                End If
            End If
            'Verifica o Acrescimo
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.Acrescimo) Then
                r = False
                _inconsistencias.Add("- O valor do acréscimo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.Acrescimo) Then
                r = False
                _inconsistencias.Add("- O valor do acréscimo não pode ser negativo.")
            End If
            'Verifica o ValorProvisaoCurto
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.ValorProvisaoCurto) Then
                r = False
                _inconsistencias.Add("- O valor da provisão a curto prazo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.ValorProvisaoCurto) Then
                r = False
                _inconsistencias.Add("- O valor da provisão a curto prazo não pode ser negativo.")
            End If
            'Verifica o ValorProvisaoLongo
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.ValorProvisaoLongo) Then
                r = False
                _inconsistencias.Add("- O valor da provisão a longo prazo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.ValorProvisaoLongo) Then
                r = False
                _inconsistencias.Add("- O valor da provisão a longo prazo não pode ser negativo.")
            End If
            'Verifica o ValorPrestaoDeServicos
            If Not validadorGeral.EstaNoIntervaloDeValores(Me.ValorPrestacaoDeServicos) Then
                r = False
                _inconsistencias.Add("- O valor da prestação de serviço inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.ValorPrestacaoDeServicos) Then
                r = False
                _inconsistencias.Add("- O valor da prestação de serviço não pode ser negativo.")
            End If
            'Verifica revenda e valor da prestação de serviço
            If Not validador.RevendaExisteValorDePrestacaoDeServico(Me.TipoDeVenda, Me.ValorPrestacaoDeServicos) Then
                r = False
                _inconsistencias.Add("- Vendas do tipo revenda devem possuir valor de prestação de serviço.")
            End If

            'Verifica Status igual a Em Acerto e o Tipo de Venda
            If validador.VendaEstaComStatusEmAcerto(Me.StatusVenda, Me.TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- A venda deve ter o status: 0 - Normal ou 1 - Cancelada, pois a mesma não é do tipo aluguel ou aluguel garantido.")
            End If

            ' Two separate parcel rules for active sales. The first requires at least one parcel
            ' at all; the next requires at least one parcel still to be received. Each one reports
            ' its own message.
            If Not validador.VendaPodeExistirSemParcela(Me.StatusVenda, Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- A venda deve ter pelo menos 1 parcela se o seu status é diferente de cancelado ou quitado.")
            End If

            If Not validador.VendaAtivaTemParcela(Me.StatusVenda, Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- A venda deve ter pelo menos 1 parcela a receber se o seu status é diferente de cancelado ou quitado.")
            End If

            ' The reverse rule: a cancelled or settled sale must not keep parcels to be received.
            If validador.PossuiParcelasAReceberParaVendaCanceladaOuQuitada(Me.StatusVenda, Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- Para venda cancelada ou quitada, não pode ter parcelas a receber.")
            End If

            ' These two checks enforce a cancellation date for a cancelled sale and forbid one for
            ' any other status.
            If Not validador.ValidarVendaCanceladaPossuiDataCancelamento(Me.StatusVenda, Me.DataCancelamento) Then
                r = False
                _inconsistencias.Add("- Para venda cancelada a data de cancelamento é obrigatória")
            End If

            If Not validador.ValidarVendaDiferenteCanceladaPossuiDataCancelamento(Me.StatusVenda, Me.DataCancelamento) Then
                r = False
                _inconsistencias.Add("- Para venda diferente de cancelada, não pode haver data de cancelamento.")
            End If

            If Not validador.ExisteTipoDeVenda(Me.TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- Tipo de venda informado não existe.")
            End If

            ' A True result means a repasse day was given for a type that does not accept it. The
            ' message only differs in naming shopping-mall rent versus a plain sale.
            If validador.ExisteDiaDeRepasseParaVenda(Me.TipoDeVenda, Me.DiaDoRepasse) Then
                r = False
                If Me.TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.AluguelShopping Then
                    _inconsistencias.Add("- Não pode existir dia de repasse para aluguel shopping.")
                Else
                    _inconsistencias.Add("- Não pode existir dia de repasse para venda.")
                End If
            End If

            'Verifica se é permitido gerar resíduo na venda
            If validador.PodeGerarResiduoParaVenda(Me.GerarResiduo, Me.PossuiReajusteAnual) Then
                r = False
                _inconsistencias.Add("- A venda não pode gerar resíduo quando o cálculo de reajuste não é anual.")
            End If

            'Verifica se é permitido antecipar correção na venda
            If validador.PodeAnteciparCorrecaoDasParcelas(Me.AnteciparCorrecao, Me.PossuiReajusteAnual) Then
                r = False
                _inconsistencias.Add("- A venda não pode antecipar correção quando o cálculo de reajuste não é anual.")
            End If

            'Verifica antecipa correcao apenas do proximo periodo
            If validador.PodeAnteciparCorrecaoProximoPeriodo(Me.AnteciparCorrecaoProximoPeriodo, Me.AnteciparCorrecao, Me.PossuiReajusteAnual) Then
                r = False
                _inconsistencias.Add("- A venda não pode antecipar correção apenas no próximo período quando o cálculo de reajuste não é anual e não está definido para cobrar correção ao antecipar parcelas.")
            End If

            'Verifica se a quantidade de meses é válida para o índice de reajuste
            If Not validadorGeral.EstaNoIntervaloSmallInt(Me.QuantidadeMesesRetroagirCorrecao) Then
                r = False
                _inconsistencias.Add("- A venda não pode ter a quantidade de meses de retroação do índice de reajuste inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If
            If Not validador.ValorMaiorOuIgualZero(Me.QuantidadeMesesRetroagirCorrecao) Then
                r = False
                _inconsistencias.Add("- A venda não pode ter a quantidade de meses de retroação do índice de reajuste negativo.")
            End If

            ' These two checks tie the readjustment period to the readjustment mode. One mode
            ' accepts only 12 months and the other accepts 6 or 12, and a True result means the
            ' period does not match.
            If validador.PossuiPeriodoReajusteCorrecaoMensal(PossuiReajusteAnual, PeriodoDeReajuste) Then
                r = False
                _inconsistencias.Add("- A venda está com opção de cobrar correção mensal, portanto, o período de reajuste deve ser 12 meses.")
            End If

            If validador.PossuiPeriodoReajusteCorrecaoNaoMensal(PossuiReajusteAnual, PeriodoDeReajuste) Then
                r = False
                _inconsistencias.Add("- A venda está com opção de não cobrar correção mensal, portanto, o período de reajuste deve ser 6 ou 12 meses.")
            End If

            ' Annual readjustment and pro-rata correction each exclude the option to charge
            ' correction plus pro-rata in the month of receipt; a True result means both were set
            ' together.
            If validador.PossuiReajusteAnualMaisProRata(PossuiReajusteAnual, Me.CobrarCorrecaoMaisProrataMesRecebimento) Then
                r = False
                _inconsistencias.Add("- A opção de cobrar reajuste não mensal na venda, só poderá ser aplicada se a opção de cobrar correção mais pro-rata no mês de recebimento para a venda estiver como não marcada.")
            End If

            If validador.PossuiCalculoCorrecaoProRataMaisCobrarCorrecaoProRata(Me.PossuiCorrecaoProRata, Me.CobrarCorrecaoMaisProrataMesRecebimento) Then
                r = False
                _inconsistencias.Add("- A opção de calcular correção pro-rata na venda, só poderá ser aplicada se a opção de cobrar correção mais pro-rata no mês de recebimento para a venda estiver como não marcada.")
            End If

            'Verifica se a data de cancelamento não está menor que a data da venda
            If DataCancelamento.HasValue AndAlso DataDaVenda.HasValue Then
                If validador.DataDeCancelamentoEstaMenorQueDataDaVenda(
                DataCancelamento.Value,
                DataDaVenda.Value,
                StatusVenda) Then
                    r = False
                    _inconsistencias.Add("- A data de cancelamento não pode ser menor que a data da venda.")
                End If
            End If

            'Valida status da venda com data de cancelamento
            If StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada AndAlso Not validador.PreencheuData(DataCancelamento) Then
                r = False
                _inconsistencias.Add("- A venda está com status cancelada e não possui data de cancelamento.")
            End If

            'Verifica DataInicioContrato
            If Not validador.FoiInformadaDataDeInicioDoContrato(Me.DataInicioContrato) Then
                r = False
                _inconsistencias.Add("- A data de inicio do contrato não foi informada.")
            End If

            'Verifica CapProvisaoCurto
            If Not validador.FoiInformadoCapProvisaoCurtoPrazo(Me.CapProvisaoCurto) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de curto prazo não foi informado.")
            Else
                If Not validador.ExisteCap(Me.CapProvisaoCurto, dominioCap) Then
                    r = False
                    _inconsistencias.Add("- O CAP de provisão de curto prazo informado não está cadastrado.")
                End If
            End If

            'Verifica CapProvisaoLongo
            If Not validador.FoiInformadoCapProvisaoLongoPrazo(Me.CapProvisaoLongo) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de longo prazo não foi informado.")
            Else
                If Not validador.ExisteCap(Me.CapProvisaoLongo, dominioCap) Then
                    r = False
                    _inconsistencias.Add("- O CAP de provisão de longo prazo informado não está cadastrado.")
                End If
            End If

            'Verifica CapProvisaoCurtoBaixa
            If Not validador.FoiInformadoCapProvisaoCurtoBaixa(Me.CapProvisaoCurtoBaixa, Me.StatusVenda) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de curto baixa só pode ser informado quando o status da venda for 1(cancelada) ou 3(quitada).")
            ElseIf Not String.IsNullOrEmpty(Me.CapProvisaoCurtoBaixa) AndAlso
               Not validador.ExisteCap(Me.CapProvisaoCurtoBaixa, dominioCap) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de curto baixa informado não está cadastrado.")
            End If

            'Verifica CapProvisaoLongoBaixa
            If Not validador.FoiInformadoCapProvisaoLongoBaixa(Me.CapProvisaoLongoBaixa, Me.StatusVenda) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de longo baixa só pode ser informado quando o status da venda for 1(cancelada) ou 3(quitada).")
            ElseIf Not String.IsNullOrEmpty(Me.CapProvisaoLongoBaixa) AndAlso
               Not validador.ExisteCap(Me.CapProvisaoLongoBaixa, dominioCap) Then
                r = False
                _inconsistencias.Add("- O CAP de provisão de curto longo baixa informado não está cadastrado.")
            End If

            'Verifica DataFimContrato
            If Not validador.FoiInformadaDataDoFimDoContrato(Me.DataFimContrato) Then
                r = False
                _inconsistencias.Add("- A data de fim do contrato não foi informada.")
            End If
            'Verifica DataBase
            If Not validador.FoiInformadaDataBaseDoResiduo(Me.DataBaseResiduo) Then
                r = False
                _inconsistencias.Add("- A data base do resíduo é origatória quando o cálculo de reajuste é anual.")
            End If

            ' Only when the configuration makes accounting history mandatory must a cancelled or
            ' settled sale carry the provision write-off history.
            If historicoContabilObrigatorio AndAlso
               Not validador.StatusCanceladaQuitadaExisteHistoricoLancamentoBaixaProvisao(Me.StatusVenda, Me.HistoricoLancamentoBaixaProvisao) Then
                r = False
                _inconsistencias.Add("- Venda com status cancelada deve ter histórico de lançamento de baixa provisão.")
            End If

            ' The converse applies regardless of configuration: a filled write-off history is
            ' rejected when the status is not cancelled or settled.
            If Not String.IsNullOrEmpty(Me.HistoricoLancamentoBaixaProvisao) AndAlso
               validador.VendaComStatusDiferenteDeCanceladaQuitadaExisteHistoricoLancamentoBaixaProvisao(Me.StatusVenda) Then
                r = False
                _inconsistencias.Add("- Histórico de lançamento de baixa provisão só deve estar preenchida para vendas com status cancelada.")
            End If

            If Not validador.PeriodoCobrancaDeJurosValido(Me.PossuiReajusteAnual, Me.PeriodoDeReajuste) Then
                r = False
                _inconsistencias.Add("- O período de rejusta deve possuir os valores 12 meses ou 6 meses quando a venda possuir reajuste anual. Caso não possua reajuste anual, deve possuir o período de reajuste de 12 meses.")
            End If

            ' The validator receives the configuration flag together with the three
            ' accounting-history fields; the message states that all three are required when the
            ' flag is on.
            If Not validador.HistoricoLancamentoContabilInformado(historicoContabilObrigatorio,
                                                                  HistoricoLancamentoContabilVenda,
                                                                  HistoricoLancamentoContabilParcela,
                                                                  HistoricoLancamentoContabilJurosCorrecao) Then
                r = False
                _inconsistencias.Add("- Se a configuração 'Histórico do lançamento contábil será obrigatório' está ativa, os campos 'Histórico do lançamento contábil para a venda', 'Histórico do lançamento contábil para as parcelas recebidas' e 'Histórico do lançamento contábil para a provisão de juros/correção da venda', devem ser informados.")
            End If

            ' A RET taxation code is rejected on any activity other than real-estate activity.
            If Not Me.Atividade.Equals(Enumeradores.EnumeradoresVenda.Atividade.AtividadeImobiliaria) Then
                If Not String.IsNullOrEmpty(Me.TributacaoRET) Then
                    r = False
                    _inconsistencias.Add("- Só vendas do tipo Atividade Imobiliária podem ser marcadas como RET.")
                End If
            End If

            ' When RET taxation is switched on, a RET code must be filled in.
            If Not validador.FoiInformadoTributacaoRet(Me.TributadoPeloRet, Me.TributacaoRET) Then
                r = False
                _inconsistencias.Add("- Se a opção de tributação pelo RET está ativa, deve ser preenchido qual a tributação do RET.")
            End If

            ' The flag converted to an integer is used as the condition, so any nonzero value
            ' counts as set. The RET code must then be non-empty and known to the validator, and
            ' an empty code fails here as well as in the previous check.
            If CInt(Me.TributadoPeloRet) Then
                If String.IsNullOrEmpty(Me.TributacaoRET) OrElse
                    Not validador.CodigoTriburacaoRetExiste(Me.TributacaoRET) Then
                    r = False
                    _inconsistencias.Add("- O código tributação informado não está cadastrado.")
                End If
            End If

            ' TipoDeFianca must be one of the values defined in the TipoDeFianca enum.
            If Not validador.ContemNoEnumerador(TipoDeFianca, GetType(Enumeradores.EnumeradoresVenda.TipoDeFianca)) Then
                r = False
                _inconsistencias.Add("- O tipo de fiança informado nao é válido.")
            End If

            ' Per the message, sale types 0, 3 and 4 accept only surety type 1 (Fiador).
            If Not validador.TipoDeFiancaPermitidoParaVendaTransacaoFinanceiraERevenda(TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- Para vendas do tipo 0-Venda, 3-Transação Financeira ou 4-Revenda, só é permitido o tipo de fiança 1-Fiador.")
            End If

            ' Each surety and fire-insurance field is checked separately against the sale type,
            ' and the surety fields also against the surety type. A field filled on a non-rental
            ' sale gets its own message.
            If Not validador.EhPermitidoPreenchimentoDoCampoDadosDaFianca1(DadosDaFianca1, TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Dados da Fiança 1 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoDadosDaFianca2(DadosDaFianca2, TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Dados da Fiança 2 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoDadosDaFianca3(DadosDaFianca3, TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Dados da Fiança 3 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoDataDaFianca(DataDaFianca, TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Data da Fiança só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoValorDaFianca(ValorDaFianca, TipoDeFianca, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Valor da Fiança só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoNomeSeguroIncendio(NomeSeguroIncendio, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Nome do Seguro de Incendio só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoApoliceSeguroIncendio(ApoliceSeguroIncendio, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Apolice de Seguro de Incêndio só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            If Not validador.EhPermitidoPreenchimentoDoCampoValorSeguroIncendio(ValorSeguroIncendio, TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- O campo Valor do Seguro de Incêndio só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
            End If

            ' A filled fire-insurance due date is accepted only on rental sale types (1, 2 or 5).
            If validador.PreencheuData(DataVencimentoSeguroIncendio) AndAlso Not validador.ValidaVendaDoTipoAluguel(Me.TipoDeVenda) Then
                r = False
                _inconsistencias.Add("- A data de vencimento do seguro de incêndion deve ser informada apenas para vendas do tipo (1) Aluguel, (2) Aluguel Garantido ou (5) Aluguel Shopping.")
            End If

            ' Only the shopping-mall rent type has an extra nested object to validate. Its own
            ' messages are appended without a header line.
            Select Case TipoDeVenda
                Case Enumeradores.EnumeradoresVenda.TipoDeVenda.AluguelShopping
                    If Not AluguelShopping.EstaValido(Empresa) Then
                        r = False
                        _inconsistencias.AddRange(AluguelShopping.Inconsistencias)
                    End If
            End Select

            ' Duplicate clients are reported once for the whole sale before each client is
            ' validated individually.
            If validador.ExisteClienteRepetido(Me.Clientes) Then
                r = False
                _inconsistencias.Add("- Existem clientes duplicados na venda.")
            End If

            ' Only the result is used here; this line adds no message of its own.
            If Not ValideDadosListaDeClientes(TipoDeVenda) Then
                r = False
            End If

            ' Each client is validated against the sale type. A failure adds a header naming the
            ' client code, followed by that client's own messages.
            For Each cliente In Me.Clientes
                If Not cliente.EstaValido(Me.TipoDeVenda) Then
                    r = False
                    _inconsistencias.Add("- Cliente Inconsistente Código [" & cliente.CodigoCliente & "]:")
                    _inconsistencias.AddRange(cliente.Inconsistencias)
                End If
            Next

            ' With no items, the per-item checks, the multi-ownership check and the per-commission
            ' validation are all skipped; only the "no items" message is added.
            If Me.Itens.Count < 1 Then
                r = False
                _inconsistencias.Add("- Não foram adicionados itens na venda.")
            Else
                If validador.ExistePersonalizacaoDuplicada(Me.Itens) Then
                    r = False
                    _inconsistencias.Add("- Existem personalizações duplicadas na venda.")
                End If
                For Each i In Me.Itens
                    ' Each item is validated with the sale context. listaVpsNegativas is shared by
                    ' all items in this loop.
                    If Not i.EstaValido(Me.Empresa, Me.Obra, Me.TipoDeVenda, Me.StatusVenda, listaVpsNegativas, Me.OrigemImportacao) Then
                        r = False
                        _inconsistencias.Add("- Item Inconsistente (Código: " & i.CodigoProduto & " Personalização: " & i.CodigoPersonalizacao & "):")
                        _inconsistencias.AddRange(i.Inconsistencias)
                    End If

                    ' A fresh info object per item keeps values from the previous item from
                    ' leaking into this item's row.
                    unidadeDetalheInfo = New Repositorio.UnidadeDetalheInfo()
                    ' Looks up the stored unit detail for the item's product and personalization
                    ' in the current company.
                    unidadeDetalheBanco = gerPersonalizacoes.ConsultarUnidadeDetalhePorPersonalizacao(
                    Empresa, i.CodigoProduto, i.CodigoPersonalizacao
                    )
                    ' When a stored row exists, it is used with a null multi-ownership type
                    ' treated as 0. Otherwise a default row is built with type 0, physical unit 0,
                    ' empty user and complement, and today's date.
                    If unidadeDetalheBanco.RowCount > 0 Then
                        unidadeDetalheInfo = unidadeDetalheBanco.GetInfoData()
                        If unidadeDetalheInfo.IsColumnNull("TipoUnidMultipropriedade_udt") Then
                            unidadeDetalheInfo.TipoUnidMultipropriedade_udt = 0
                        End If
                    Else
                        unidadeDetalheInfo.Empresa_udt = Empresa
                        unidadeDetalheInfo.Prod_udt = i.CodigoProduto
                        unidadeDetalheInfo.NumPer_udt = i.CodigoPersonalizacao
                        unidadeDetalheInfo.TipoUnidMultipropriedade_udt = 0
                        unidadeDetalheInfo.NumUnidFisica_udt = 0
                        unidadeDetalheInfo.UsrCad_udt = ""
                        unidadeDetalheInfo.DataCad_udt = Date.Today
                        unidadeDetalheInfo.ComplEnd_udt = ""
                    End If
                    ' One row per item is accumulated, so the multi-ownership rule below is
                    ' evaluated over all the sale's units together.
                    unidadeDetalheServico.AddNew(unidadeDetalheInfo)
                Next
                ' A single result covers all items; on failure its message is added once.
                resultadoExecucao = gerPersonalizacoes.ValidarMultiPropriedadePersonalizacaoVenda(unidadeDetalheServico)
                If Not resultadoExecucao.Sucesso Then
                    r = False
                    _inconsistencias.Add(" - " & resultadoExecucao.Mensagem)
                End If
                ' The direct commission amounts of all items are summed once and given to every
                ' commission. For example, items with 1000 and 500 pass 1500 to each.
                valorSomatoriaItens = Itens.Sum(Function(totalComissaoDireta) totalComissaoDireta.ValorComissaoDireta)
                For Each comissao In Comissoes
                    ' Each commission is checked against the sale total, the sale date, the items'
                    ' direct-commission total and the parcels.
                    If Not comissao.EstaValida(Me.ValorTotal, Me.DataDaVenda.Value, valorSomatoriaItens, Me.Parcelas) Then
                        r = False
                        _inconsistencias.Add("- Comissão Inconsistente (Número: " & comissao.NumeroComissao & "] Pessoa: " & comissao.CodigoPessoa & "):")
                        _inconsistencias.AddRange(comissao.Inconsistencias)
                    End If
                Next
            End If

            'Existem parcelas duplicadas na venda
            If Not validador.ChaveDaParcelaEUnica(Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- Existem parcelas duplicadas na venda.")
            End If

            If Not validador.validaDataPrimeiraParcelaGrupoDeParcelas(Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Data da Primeira parcela do grupo de parcelas] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            If Not validador.validaTotalParcelasDoGrupo(Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Total de Parcelas do Grupo] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            If Not validador.ValidaTotalParcelasDoGrupoInformado(Me.Parcelas) Then
                r = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Total de Parcelas do Grupo Informado] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            'Verifica se existe parcela a receber do contrato
            If Me.Parcelas.Count > 0 And Me.StatusVenda <> Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada Then
                If Not validador.ExisteParcelasDoContrato(Me.Parcelas) Then
                    r = False
                    _inconsistencias.Add("- Não existe(m) parcela(s) com o campo [Tipo da parcela] com valores diferentes de 'R', 'A', 'O' ou '1'.")
                End If
            End If

            'Valida parcelas inconsistentes
            For Each parcela In Me.Parcelas
                ' Each parcel is validated with the sale's context and the shared domain lists.
                ' The positional 0 and the main client from ClientePrincipal() are passed as they
                ' stand, and a failure adds a header with the parcel's number, general number and
                ' type.
                If parcela.EstaValida(Me.Empresa,
                                      Me.DataDaVenda,
                                      colecaoTipoCategoriaParcela,
                                      dominioTipoDeCusta,
                                      dominioFrequenciaDeVencimento,
                                      PlanosIndexadores,
                                      dominioConfiguracoesBancaria,
                                      dominioDeIndices,
                                      dominioTipoParcelaSemDescontoImposto,
                                      Me.PossuiPlanoIndexador(),
                                      utilizaSegundaTaxaDeJuros,
                                      Me.CobrarJurosAnual,
                                      historicoContabilObrigatorio,
                                      dominioCap,
                                      TipoDeVenda,
                                      Obra,
                                      0,
                                      dominioMeioRecebimento,
                                      dominioClienteCobranca,
                                      NumVenda,
                                      ClientePrincipal(),
                                      vendaDeProposta) = False Then
                    _inconsistencias.Add("- Parcela Inconsistente (Número: " & parcela.NumeroParcela & " Número Geral: " & parcela.NumeroParcelaGeral & " Tipo: " & parcela.TipoParcela & "):")
                    _inconsistencias.AddRange(parcela.Inconsistencias)
                    r = False
                End If
            Next

            'Existem planos indexadores duplicados na venda
            If validador.ExistePlanoIndexadorRepetido(Me.PlanosIndexadores) Then
                r = False
                _inconsistencias.Add("- Existem planos indexadores duplicados na venda.")
            End If

            For Each plano In Me.PlanosIndexadores
                If Not plano.EstaValido(dominioDeIndices) Then
                    r = False
                    _inconsistencias.Add("- Plano Indexador Inconsistente (Grupo: " & plano.Grupo & " Índice: " & plano.IndiceReajuste & "):")
                    _inconsistencias.AddRange(plano.Inconsistencias)
                End If
            Next

            'Existem seguros com tipos duplicados na venda
            If validador.ExisteSeguroRepetido(Me.Seguros) Then
                r = False
                _inconsistencias.Add("- Existem seguros com tipos duplicados na venda.")
            End If

            For Each seguro In Me.Seguros
                If Not seguro.EstaValido(dominioCap) Then
                    r = False
                    _inconsistencias.Add("- Seguro Inconsistente (Tipo: " & seguro.TipoDeSeguro & " Valor: " & seguro.ValorSeguro & "):")
                    _inconsistencias.AddRange(seguro.Inconsistencias)
                End If
            Next

            ' Each surety is checked against the sale date, so a missing DataDaVenda throws here
            ' too.
            For Each fianca In Me.Fiancas
                If Not fianca.estaValida(Me.DataDaVenda.Value, TipoDeVenda) Then
                    r = False
                    _inconsistencias.Add("- Fiança Inconsistente (Tipo: " & fianca.TipoFianca & "] Venda: " & Me.Numero & "):")
                    _inconsistencias.AddRange(fianca.Inconsistencias)
                End If
            Next

            'Existem impostos duplicados na venda
            If validador.ExisteImpostoDuplicado(Me.Impostos) Then
                r = False
                _inconsistencias.Add("- Existe imposto duplicado na venda.")
            End If

            'Valor Do Imposto
            If Not validador.ValorRefenciaMaiorIgualQueValorParametro(Me.ValorTotal, Me.ValorTotalImposto) Then
                r = False
                _inconsistencias.Add("- O valor do imposto não pode ser maior que o valor da venda.")
            End If

            ' Each tax is validated with the mandatory-history flag and the CAP domain.
            For Each i In Me.Impostos
                If Not i.EstaValido(historicoContabilObrigatorio, dominioCap) Then
                    r = False
                    _inconsistencias.Add("- Imposto Inconsistente (Código: " & i.Codigo & "):")
                    _inconsistencias.AddRange(i.Inconsistencias)
                End If
            Next

            For Each comentario In Me.Comentarios
                ' Each comment is validated against the sale date.
                If Not comentario.EstaValido(Me.DataDaVenda.Value) Then
                    r = False
                    _inconsistencias.Add("- Comentário Inconsistente:")
                    _inconsistencias.AddRange(comentario.Inconsistencias)
                End If
            Next
            'Configurações de recebiveis
            If Not Me.ConfiguracoesRecebiveis.EstaValido(Me.Empresa) Then
                r = False
                _inconsistencias.Add("- Configuração de registro de recebíveis inconsistente:")
                _inconsistencias.AddRange(Me.ConfiguracoesRecebiveis.Inconsistencias)
            End If

            ' A cession date earlier than 01/01/1900 is rejected; Nothing skips the check.
            If Me.DataCessaoDeDireito IsNot Nothing Then
                If DataCessaoDeDireito < New Date(1900, 1, 1) Then
                    r = False
                    _inconsistencias.Add("- Não é permitido registrar datas de cessão anteriores a 01/01/1900.")
                End If
            End If

            ' For commissions with automatic installments, the commission total must equal the
            ' parcel total for the same parcel type.
            For Each itemComissao In Comissoes
                Dim somatorioValorParcelas As Decimal
                Dim somatorioValorComissao As Decimal
                Dim comissaoAtual = itemComissao
                ' Commissions without automatic installments (ParcelamentoAut other than 1) are
                ' skipped here.
                If comissaoAtual.ParcelamentoAut <> 1 Then
                    Continue For
                End If

                ' The parcel total adds principal and confirmed principal of every parcel of that
                ' type. The commission total adds ValorDaComissao of every commission of that
                ' type, including commissions that do not use automatic installments.
                somatorioValorParcelas = Me.Parcelas.Where(Function(i) i.TipoParcela = comissaoAtual.TipoParcela).Sum(Function(i) i.ValorPrincipal + i.ValorPrincipalConfirmado)
                somatorioValorComissao = Me.Comissoes.Where(Function(i) i.TipoParcela = comissaoAtual.TipoParcela).Sum(Function(i) i.ValorDaComissao)

                ' Example: parcels of type P worth 600 and 400 total 1000, while commissions of
                ' type P worth 700 and 200 total 900. The mismatch adds one message with both
                ' values formatted to two decimals and stops at the first such type.
                If somatorioValorComissao <> somatorioValorParcelas Then
                    _inconsistencias.Add("- Comissão do tipo " & comissaoAtual.TipoParcela & " inconsistente. O somatório das parcelas deve ter o valor da somatória da comissão. Valor da comissão:" & somatorioValorComissao.ToString("N2") & ", Valor das parcelas: " & somatorioValorParcelas.ToString("N2"))
                    r = False
                    Exit For
                End If
            Next

            ' A failed validation puts each item with a personalization code above 0 back to its
            ' original status, using the item's VendidoUnidOrg. The Using block disposes the
            ' manager.
            If Not r Then
                Using componenteGerPersonalizacoes As New GerPersonalizacoes
                    For Each item In Me.Itens.Where(Function(f) f.CodigoPersonalizacao > 0).ToList()
                        componenteGerPersonalizacoes.VoltarStatusOriginalPersonalizacao(Me.Empresa, item.CodigoProduto, item.CodigoPersonalizacao, item.VendidoUnidOrg)
                    Next
                End Using
            End If
            Return r
        Catch ex As Exception
            Using componenteGerPersonalizacoes As New GerPersonalizacoes
                For Each item In Me.Itens.Where(Function(f) f.CodigoPersonalizacao > 0).ToList()
                    componenteGerPersonalizacoes.VoltarStatusOriginalPersonalizacao(Me.Empresa, item.CodigoProduto, item.CodigoPersonalizacao, item.VendidoUnidOrg)
                Next
            End Using
            Throw
        End Try
    End Function
#End Region

#End Region
End Class
End Namespace
