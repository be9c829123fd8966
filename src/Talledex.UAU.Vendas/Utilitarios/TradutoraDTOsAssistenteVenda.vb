' Converts the sales-assistant DTO graph into the sales business objects, and turns installment
' groups into a recordset. TraduzDTOVendaEmVenda is the entry point. It copies the scalar fields
' and asks the works manager for RET taxation. It then calls each private translator in turn to
' build the clients, items, index plans, commissions, comments, taxes, insurances, linked sale,
' installments with their receipts, real-estate financing and receivables settings. After the
' installments exist, the sales manager fills in their receipt data. The only shared state is the
' Mensagem text, which the constructor and each list translator reset to empty.
' TraduzDTOGruposParcelasEmRecordset stands apart: it builds one recordset row for each
' installment group.
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Comp

Namespace Utilitarios
    ''' <summary>
    ''' The ComClass attribute exposes the public members to COM callers as well as .NET callers.
    ''' </summary>
    <ComClass()>
    Public Class TradutoraDTOsAssistenteVenda
        ''' <summary>
        ''' Backing text for Mensagem. The constructor and every translator except the financing and
        ''' receivables ones reset it to String.Empty at the start.
        ''' </summary>
        Private _mensagem As String

        ''' <summary>
        ''' ComClass needs a public parameterless constructor so COM clients can create the object;
        ''' this one starts Mensagem empty, never Nothing.
        ''' </summary>
        Public Sub New()
            LimparMensagem()
        End Sub

        ''' <summary>
        ''' Read-only to callers. It can only change through LimparMensagem or other code inside
        ''' this class.
        ''' </summary>
        Public ReadOnly Property Mensagem() As String
            Get
                Return _mensagem
            End Get
        End Property

        ''' <summary>
        ''' Called first in the constructor and in each list translator, so Mensagem never carries
        ''' text over from an earlier call.
        ''' </summary>
        Private Sub LimparMensagem()
            _mensagem = String.Empty
        End Sub

        ''' <summary>
        ''' Builds a complete Venda from one DTOAssistenteVenda. Scalar fields come first, then RET
        ''' taxation, then the child collections, then receipt data for the installments, then the
        ''' shopping-rent and receivables fields. The DTO and its sub-objects (Fiscal, Parametros,
        ''' CRM, Cobranca, Shopping, VendaVinculada) are dereferenced directly, so any of them being
        ''' Nothing raises NullReferenceException out of this method.
        ''' </summary>
        Public Function TraduzDTOVendaEmVenda(ByVal dadosVenda As DTOAssistenteVenda) As ObjetosDeNegocio.Venda.Venda
            ' Used only after venda.Parcelas is built, to fill in the receipt data of those
            ' installments for dadosVenda.Usuario.
            Dim gerenciadorDeVendas As New Vendas.Gerenciadores.GerVenda
            ' Supplies the RET taxation code, looked up from company, works, activity and the
            ' client codes.
            Dim gerenciadorDeObras As New GerObras

            ' Each translator wraps its body in Try/Catch that only does Throw, so any exception
            ' reaches the caller unchanged with its original stack trace.
            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()
                ' A fresh Venda for each call. Nothing is cached between translations.
                Dim venda As New ObjetosDeNegocio.Venda.Venda
                'Venda
                venda.Empresa = dadosVenda.Empresa
                ' The same Obra is also stored in ObraFiscal a few lines below.
                venda.Obra = dadosVenda.Obra
                venda.CodigoVendedor = dadosVenda.CodigoVendedor
                ' CodigoServico is set only when the text parses to a positive number. For
                ' example, "15" sets 15, while "0" or an empty string leaves the Venda default.
                ' Text that is not a number makes Integer.Parse throw a FormatException, and that
                ' exception leaves the method.
                If Not String.IsNullOrEmpty(dadosVenda.Fiscal.CodigoServico) AndAlso Integer.Parse(dadosVenda.Fiscal.CodigoServico) > 0 Then venda.CodigoServico = Integer.Parse(dadosVenda.Fiscal.CodigoServico)
                ' The late-payment interest, fine, adjustment and correction settings come from
                ' the Parametros sub-object. Discount, surcharge and user come from the top-level
                ' DTO.
                venda.PercentualJurosAtraso = dadosVenda.Parametros.PercentualJurosAtraso
                venda.Multa = dadosVenda.Parametros.Multa
                venda.Desconto = dadosVenda.Desconto
                venda.Usuario = dadosVenda.Usuario
                venda.Acrescimo = dadosVenda.Acrescimo
                venda.PossuiReajusteAnual = dadosVenda.Parametros.PossuiReajusteAnual
                venda.GerarResiduo = dadosVenda.Parametros.GerarResiduo
                venda.CarenciaAtraso = dadosVenda.Parametros.CarenciaAtraso
                venda.QuantidadeMesesRetroagirCorrecao = dadosVenda.Parametros.QuantidadeMesesRetroagirCorrecao
                venda.PossuiCorrecaoPorAtraso = dadosVenda.Parametros.PossuiCorrecaoPorAtraso
                venda.PossuiCorrecaoProRata = dadosVenda.Parametros.PossuiCorrecaoProRata
                ' The CRM sub-object supplies the disclosure code, and later the finality code,
                ' activity and the Caixa Econômica Federal contract.
                venda.CodigoDeDivulgacao = dadosVenda.CRM.CodigoDeDivulgacao

                'Aluguel Shopping

                venda.ObraFiscal = dadosVenda.Obra
                'Other properties
                venda.DiaDoRepasse = IIf(dadosVenda.TipoDeVenda = EnumeradoresVenda.TipoDeVenda.VendaFinanciada OrElse dadosVenda.TipoDeVenda = EnumeradoresVenda.TipoDeVenda.VendaDePermuta, dadosVenda.DiaDoRepasse, 0)
                ' The provision values and their write-off and cession variants come partly from
                ' Fiscal and partly from the DTO root, as the source of each line shows.
                venda.ValorProvisaoCurto = dadosVenda.Fiscal.ValorProvisaoCurto
                venda.ValorProvisaoLongo = dadosVenda.Fiscal.ValorProvisaoLongo
                venda.CapProvisaoCurto = dadosVenda.CapProvisaoCurto
                venda.CapProvisaoLongo = dadosVenda.CapProvisaoLongo
                venda.DiasCarenciaCorrecaoPorAtraso = dadosVenda.Parametros.DiasCarenciaCorrecaoPorAtraso
                venda.AnteciparCorrecao = dadosVenda.Parametros.AnteciparCorrecao
                ' The three guarantee data fields are copied one-for-one, with no check that they
                ' are filled in.
                venda.DadosDaFianca1 = dadosVenda.DadosDaFianca1
                venda.DadosDaFianca2 = dadosVenda.DadosDaFianca2
                venda.DadosDaFianca3 = dadosVenda.DadosDaFianca3
                venda.ValorDaFianca = dadosVenda.ValorDaFianca
                venda.NomeSeguroIncendio = dadosVenda.NomeSeguroIncendio
                venda.ApoliceSeguroIncendio = dadosVenda.ApoliceSeguroIncendio
                venda.ValorSeguroIncendio = dadosVenda.ValorSeguroIncendio
                venda.ValorDescontoImposto = dadosVenda.ValorDescontoImposto
                venda.PeriodoDeReajuste = dadosVenda.Parametros.PeriodoDeReajuste
                ' The accounting history texts for the sale, the installment and the interest and
                ' correction postings all come from the Fiscal sub-object.
                venda.HistoricoLancamentoContabilVenda = dadosVenda.Fiscal.HistoricoLancamentoContabilVenda
                venda.HistoricoLancamentoContabilParcela = dadosVenda.Fiscal.HistoricoLancamentoContabilParcela
                venda.HistoricoLancamentoContabilJurosCorrecao = dadosVenda.Fiscal.HistoricoLancamentoContabilJurosCorrecao
                venda.ZerarCorrecaoNegativa = dadosVenda.Parametros.ZerarCorrecaoNegativa
                venda.CorrecaoCrescente = dadosVenda.Parametros.CorrecaoCrescente
                venda.ContratoCaixaEconomicaFederal = dadosVenda.CRM.ContratoCaixaEconomicaFederal
                ' DataDaVenda is also used as the contract start date further down.
                venda.DataDaVenda = dadosVenda.DataDaVenda
                venda.DataBaseResiduo = dadosVenda.DataBaseResiduo
                venda.DataDeCadastro = dadosVenda.DataDeCadastro
                ' Both contract dates are overwritten further down. The start becomes DataDaVenda
                ' and the end becomes the latest DataVencimento among dadosVenda.Parcelas, so
                ' these Cobranca values do not survive into the returned Venda.
                venda.DataInicioContrato = dadosVenda.Cobranca.DataInicioContrato
                venda.DataFimContrato = dadosVenda.Cobranca.DataFimContrato
                venda.DataDaFianca = dadosVenda.DataDaFianca
                venda.DataVencimentoSeguroIncendio = dadosVenda.DataVencimentoSeguroIncendio
                venda.ValorProvisaoCurtoBaixa = dadosVenda.ValorProvisaoCurtoBaixa
                venda.ValorProvisaoLongoBaixa = dadosVenda.ValorProvisaoLongoBaixa
                venda.ValorProvisaoCurtoCessao = dadosVenda.Fiscal.ValorProvisaoCurtoCessao
                venda.ValorProvisaoLongoCessao = dadosVenda.Fiscal.ValorProvisaoLongoCessao
                venda.CapProvisaoCurtoBaixa = dadosVenda.CapProvisaoCurtoBaixa
                venda.CapProvisaoLongoBaixa = dadosVenda.CapProvisaoLongoBaixa
                venda.HistoricoLancamentoBaixaProvisao = dadosVenda.HistoricoLancamentoBaixaProvisao
                venda.PeriodoCobrancaDeJuros = dadosVenda.Parametros.PeriodoCobrancaDeJuros
                venda.ValorPrestacaoDeServicos = dadosVenda.ValorPrestacaoDeServicos
                venda.AnteciparCorrecaoProximoPeriodo = dadosVenda.Parametros.AnteciparCorrecaoProximoPeriodo
                venda.CodigoFinalidade = dadosVenda.CRM.CodigoDeFinalidade
                ' CType to an Enum does not validate the number. A StatusVenda value with no
                ' matching member is stored as that raw number.
                venda.StatusVenda = CType(dadosVenda.StatusVenda, Enumeradores.EnumeradoresVenda.StatusDaVenda)
                'Parameters
                venda.ContinuarCobrandoJurosContratualAoAtrasarParcela = CType(dadosVenda.Parametros.ContinuarCobrandoJurosContratualAoAtrasarParcela, EnumeradoresVenda.SimNao)
                venda.CobrarTaxaDeBoleto = CType(dadosVenda.Parametros.CobrarTaxaDeBoleto, EnumeradoresVenda.SimNao)
                venda.EnviarSpedPisCofins = CType(dadosVenda.Fiscal.EnviarSpedPisCofins, EnumeradoresVenda.SimNao)
                venda.AnteciparJurosLinear = dadosVenda.Parametros.AnteciparJurosLinear
                ' TipoDeVenda was already used above to decide DiaDoRepasse: the transfer day is
                ' kept only for financed or exchange sales and is 0 otherwise.
                venda.TipoDeVenda = dadosVenda.TipoDeVenda
                venda.CobrarJurosPosChave = CType(dadosVenda.Parametros.CobrarJurosPosChave, EnumeradoresVenda.SimNao)
                venda.TipoDeFianca = dadosVenda.TipoDeFianca
                venda.CobrarMultaFracionada = dadosVenda.Parametros.CobrarMultaFracionada
                venda.CobrarJurosPorAtrasoMensal = dadosVenda.Parametros.CobrarJurosPorAtrasoMensal
                venda.Atividade = dadosVenda.CRM.Atividade
                venda.CobrarJurosAnual = CType(dadosVenda.Parametros.CobrarJurosAnual, EnumeradoresVenda.SimNao)
                venda.CobrarCorrecaoMaisProrataMesRecebimento = dadosVenda.Parametros.CobrarCorrecaoMaisProrataMesRecebimento
                ' This is the last plain copy. From here on the values are derived or built by
                ' other methods.
                venda.UtilizarDescontoUltimaParcela = CType(dadosVenda.Cobranca.UtilizarDescontoUltimaParcela, EnumeradoresVenda.SimNao)

                'Preenche DataInicio do contrato
                venda.DataInicioContrato = venda.DataDaVenda

                'Preenche DataFim do contrato
                venda.DataFimContrato = dadosVenda.Parcelas.Max(Function(p) p.DataVencimento)

                ' Joins the client codes into one comma-separated string. For example, clients 12
                ' and 34 give "12,34", and an empty client list gives an empty string.
                Dim codigosClientes As String = String.Join(",", dadosVenda.Clientes.Select(Function(x) x.CodigoCliente).ToArray())
                ' The lookup receives the company, works and activity already copied into venda,
                ' plus the joined client codes. The returned code decides RET taxation below.
                Dim cod As Integer = gerenciadorDeObras.RetornarTributacaoObraRET(venda.Empresa, venda.Obra, 0, venda.Atividade, codigosClientes)

                ' A positive code marks the sale as RET-taxed and keeps the code. For example, 5
                ' sets TributacaoRET = 5. Zero or a negative value sets Nao and leaves
                ' TributacaoRET at its default.
                If cod > 0 Then
                    ' Stores the value -1 cast to SimNao, not a named member.
                    venda.TributadoPeloRet = CType(-1, EnumeradoresVenda.SimNao)
                    venda.TributacaoRET = cod
                Else
                    ' TributacaoRET is not touched on this branch.
                    venda.TributadoPeloRet = EnumeradoresVenda.SimNao.Nao
                End If

                'Clientes
                venda.Clientes = TraduzListaDTOClienteEmClientes(dadosVenda)

                'Itens
                venda.Itens = TraduzListaDTOItemEmItens(dadosVenda)

                'Planos Indexadores
                venda.PlanosIndexadores = TraduzListaDTOPlanoIndexadorEmPlanosIndexadores(dadosVenda)

                'Comissoes
                venda.Comissoes = TraduzListaDTOComissaoEmComissao(dadosVenda)

                'Comentarios
                venda.Comentarios = TraduzListaDTOComentarioEmComentarios(dadosVenda)

                'Impostos
                venda.Impostos = TraduzListaDTOImpostoEmImpostos(dadosVenda)

                'Seguros
                venda.Seguros = TraduzListaDTOSeguroEmSeguro(dadosVenda)

                'VendaVinculada
                venda.VendaVinculada = TraduzDTOVendaVinculadaEmVendaVinculada(dadosVenda)

                'Parcelas
                venda.Parcelas = TraduzListaDTOParcelaEmParcelas(dadosVenda)

                'Financiamentos Imobiliários
                venda.FinanciamentoImobiliario = TraduzListaDTOVendasFinancImobEmVendasFinancImob(dadosVenda)

                'Configuracoes dos recebiveis
                venda.ConfiguracoesRecebiveis = TraduzListaDTOVendasEmConfigRegistroRecebiveis(dadosVenda)

                'Preenche os dados de recebimento da parcela
                gerenciadorDeVendas.PreencheDadosDeRecebimentoDaParcela(venda.Parcelas, dadosVenda.Usuario)

                'AluguelShopping
                venda.AluguelShopping.CodigoAtividade = dadosVenda.Shopping.CodigoAtividade
                ' The shopping-rent enums are cast from the DTO numbers without validation, like
                ' StatusVenda. These assignments write into the AluguelShopping object that the
                ' new Venda already holds.
                venda.AluguelShopping.TipoDeContrato = CType(dadosVenda.Shopping.TipoDeContrato, EnumeradoresVenda.TipoDeContratoDeAluguelShopping)
                venda.AluguelShopping.BaseAluguelPercentual = CType(dadosVenda.Shopping.BaseAluguelPercentual, EnumeradoresVenda.BaseAluguelPercentual)
                ' Area, front and depth are copied as given. No unit conversion is done.
                venda.AluguelShopping.Area = dadosVenda.Shopping.Area
                venda.AluguelShopping.Frente = dadosVenda.Shopping.Frente
                venda.AluguelShopping.Profundidade = dadosVenda.Shopping.Profundidade
                venda.AluguelShopping.CodigoLocalizacao = dadosVenda.Shopping.CodigoLocalizacao
                venda.AluguelShopping.PercentualAluguel = dadosVenda.Shopping.PercentualAluguel
                venda.AluguelShopping.TipoDeReceita = CType(dadosVenda.Shopping.TipoDeReceita, EnumeradoresVenda.TipoDeReceitaAluguelShopping)
                ' ValorBaseFPP closes the shopping-rent block. The remaining lines rewrite the
                ' receivables settings.
                venda.AluguelShopping.ValorBaseFPP = dadosVenda.Shopping.ValorBaseFPP

                'Configurações Recebíveis
                venda.ConfiguracoesRecebiveis.TipoContrato = dadosVenda.Parametros.TipoContrato
                ' These repeat, from the same Parametros fields, the values that
                ' TraduzListaDTOVendasEmConfigRegistroRecebiveis already placed in the object
                ' assigned to ConfiguracoesRecebiveis.
                venda.ConfiguracoesRecebiveis.TipoAmortizacao = dadosVenda.Parametros.TipoAmortizacao
                venda.ConfiguracoesRecebiveis.IndicePreObra = dadosVenda.Parametros.IndicePreObra
                venda.ConfiguracoesRecebiveis.IndicePosObra = dadosVenda.Parametros.IndicePosObra
                ' JurosAnual is taken from JurosAnualPercent, the same source used by the
                ' receivables translator.
                venda.ConfiguracoesRecebiveis.JurosAnual = dadosVenda.Parametros.JurosAnualPercent
                venda.ConfiguracoesRecebiveis.AplicacaoJuros = dadosVenda.Parametros.AplicacaoJuros

                ' Every sub-collection and derived field is set by this point, including receipt
                ' data filled in by the sales manager.
                Return venda
            Catch ex As Exception
                ' Rethrows with the original stack trace intact.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each client DTO to a ClienteDaVenda in input order. An empty Clientes list yields
        ''' an empty list. A Nothing list throws when the loop starts.
        ''' </summary>
        Private Function TraduzListaDTOClienteEmClientes(ByVal venda As DTOAssistenteVenda) As List(Of ClienteDaVenda)
            Dim listaDeClientes As New List(Of ClienteDaVenda)
            Dim cliente As ClienteDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                ' The loop does not check for duplicates, share percentages or a single principal
                ' client. All of those are copied exactly as the DTO holds them.
                For Each dtoCliente As DTOAssistenteVendaCliente In venda.Clientes
                    ' A new object per client, so no entry in the list shares state with another.
                    cliente = New ClienteDaVenda

                    cliente.CodigoCliente = dtoCliente.CodigoCliente
                    cliente.TipoDeCliente = dtoCliente.TipoDeCliente
                    cliente.PercentualDoTitular = dtoCliente.PercentualDoTitular
                    cliente.Principal = dtoCliente.Principal
                    cliente.EmitirBoleto = dtoCliente.EmitirBoleto

                    listaDeClientes.Add(cliente)
                Next

                ' The returned list is assigned directly to venda.Clientes.
                Return listaDeClientes
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps ItensVenda to ItemDaVenda objects, one per DTO item, keeping order. Several members
        ''' have different names on each side: CodPersonalizaoOriginal becomes
        ''' CodPersonalizacaoOriginal, UnicaUnidadeDimob becomes UnicoItemDimob, and VendidoUnidOrig
        ''' becomes VendidoUnidOrg.
        ''' </summary>
        Private Function TraduzListaDTOItemEmItens(ByVal venda As DTOAssistenteVenda) As List(Of ItemDaVenda)
            Dim listaDeItens As New List(Of ItemDaVenda)
            Dim item As ItemDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                For Each dtoItem As DTOAssistenteVendaItemVenda In venda.ItensVenda
                    item = New ItemDaVenda

                    item.CodigoProduto = dtoItem.CodigoProduto
                    item.CodigoPersonalizacao = dtoItem.CodigoPersonalizacao
                    ' Price, quantity and percentages are copied without any recalculation of
                    ' totals.
                    item.Preco = dtoItem.Preco
                    item.Quantidade = dtoItem.Quantidade
                    item.ValorComissaoDireta = dtoItem.ValorComissaoDireta
                    item.PercentualComissao = dtoItem.PercentualComissao
                    item.Contrato = dtoItem.Contrato
                    item.NumeroItem = dtoItem.NumeroItem
                    item.PercentualDoItem = dtoItem.PercentualDoItem
                    ' The original company, customization and product codes are carried across
                    ' with the item.
                    item.CodEmpresaOriginal = dtoItem.CodEmpresaOriginal
                    item.CodPersonalizacaoOriginal = dtoItem.CodPersonalizaoOriginal
                    item.CodProdutoOriginal = dtoItem.CodProdutoOriginal
                    item.UnicoItemDimob = dtoItem.UnicaUnidadeDimob
                    item.VendidoUnidOrg = dtoItem.VendidoUnidOrig

                    listaDeItens.Add(item)
                Next

                Return listaDeItens
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one Parcela per DTO installment. Each installment's receipts are nested under it
        ''' and its value totals are accumulated from them. The confirmed totals add up the
        ''' confirmed part of each receipt, and the plain totals add up the unconfirmed part. Each
        ''' Recebimento itself stores the sum of both parts.
        ''' </summary>
        Private Function TraduzListaDTOParcelaEmParcelas(ByVal venda As DTOAssistenteVenda) As List(Of Parcela)
            Dim listaDeParcelas As New List(Of Parcela)
            Dim parcela As Parcela
            Dim listaDeRecebimentos As New List(Of Recebimento)
            Dim recebimento As New Recebimento

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                ' Installment order follows the DTO. NumeroParcelaGeral is also copied into
                ' OrigemParcela below.
                For Each dtoParcela As DTOAssistenteVendaParcela In venda.Parcelas

                    parcela = New Parcela
                    parcela.NumeroParcela = dtoParcela.NumeroParcela
                    parcela.NumeroParcelaGeral = dtoParcela.NumeroParcelaGeral
                    parcela.TaxaPrimeiroJuros = dtoParcela.TaxaPrimeiroJuros
                    parcela.GrupoPlanoIndexador = dtoParcela.GrupoPlanoIndexador
                    parcela.DiasCarenciaMultaJurosAtraso = dtoParcela.DiasCarenciaMultaJurosAtraso
                    parcela.DiasCarenciaCorrecaoAtraso = dtoParcela.DiasCarenciaCorrecaoAtraso
                    parcela.PadraoCobranca = dtoParcela.PadraoCobranca
                    parcela.TaxaSegundoJuros = dtoParcela.TaxaSegundoJuros
                    parcela.TotalParcelasDoGrupoInformado = dtoParcela.TotalParcelasDoGrupoInformado
                    ' OrigemParcela takes the general installment number, not a separate origin
                    ' field from the DTO.
                    parcela.OrigemParcela = dtoParcela.NumeroParcelaGeral
                    parcela.TipoDaCusta = dtoParcela.TipoDaCusta
                    parcela.NumeroDoGrupoDaParcela = dtoParcela.NumeroDoGrupoDaParcela
                    parcela.TotalParcelasDoGrupo = dtoParcela.TotalParcelasDoGrupo
                    parcela.TipoParcela = dtoParcela.TipoParcela
                    parcela.FrequenciaVencimento = dtoParcela.FrequenciaVencimento
                    parcela.IndiceReajuste = dtoParcela.IndiceReajuste
                    parcela.ObservacaoCusta = dtoParcela.ObservacaoCusta
                    ' The Cap fields are copied one to one for each value component: principal,
                    ' surcharge, correction, discounts, interest, fine, transfer and slip fee.
                    parcela.CapPrincipal = dtoParcela.CapPrincipal
                    parcela.CapAcrescimo = dtoParcela.CapAcrescimo
                    parcela.CapCorrecao = dtoParcela.CapCorrecao
                    parcela.CapCorrecaoAtraso = dtoParcela.CapCorrecaoAtraso
                    parcela.CapDesconto = dtoParcela.CapDesconto
                    parcela.CapDescontoAntecipacao = dtoParcela.CapDescontoAntecipacao
                    parcela.CapDescontoCondicional = dtoParcela.CapDescontoCondicional
                    parcela.CapDescontoCusta = dtoParcela.CapDescontoCusta
                    parcela.CapJuros = dtoParcela.CapJuros
                    parcela.CapJurosAtraso = dtoParcela.CapJurosAtraso
                    parcela.CapMulta = dtoParcela.CapMulta
                    parcela.CapRepasse = dtoParcela.CapRepasse
                    parcela.CapTaxaBoleto = dtoParcela.CapTaxaBoleto
                    parcela.OrigemCusta = dtoParcela.OrigemCusta
                    parcela.TipoSeguro = dtoParcela.TipoSeguro
                    parcela.Amortizacao = dtoParcela.Amortizacao
                    parcela.BeginEndPrice = dtoParcela.BeginEndPrice
                    parcela.RepassarValorLocadorCusta = dtoParcela.RepassarValorLocadorCusta
                    parcela.CobrarMultaCusta = dtoParcela.CobrarMultaCusta
                    parcela.CobrarJurosAtrasoCusta = dtoParcela.CobrarJurosAtrasoCusta
                    parcela.CobrarTaxaAdministracaoCusta = dtoParcela.CobrarTaxaAdministracaoCusta
                    parcela.CobrarImpostoCusta = dtoParcela.CobrarImpostoCusta
                    parcela.CobrarCorrecaoCusta = dtoParcela.CobrarCorrecaoCusta
                    parcela.CobrarJurosPrimeiroPeriodo = dtoParcela.CobrarJurosPrimeiroPeriodo
                    parcela.CobrarJurosProRata = dtoParcela.CobrarJurosProRata
                    parcela.CobrarJurosProRataPrimeiroMes = dtoParcela.CobrarJurosProRataPrimeiroMes
                    parcela.MeioRecebimentoPreferencial = dtoParcela.MeioPreferencial
                    parcela.ClienteCobrancaNum = dtoParcela.ClienteCobranca
                    parcela.CobrarTaxaAdministracaoCusta = dtoParcela.CobrarTaxaAdministracaoCusta

                    ' Each optional date is copied only when its ToString text differs from the
                    ' literal "#12:00:00 AM#". Otherwise the Parcela keeps its own default. The
                    ' same test guards the other dates here and in the receipts.
                    If dtoParcela.DataVencimento.ToString <> "#12:00:00 AM#" Then parcela.DataVencimento = dtoParcela.DataVencimento
                    If dtoParcela.DataPrimeiraParcelaGrupo.ToString <> "#12:00:00 AM#" Then parcela.DataPrimeiraParcelaGrupo = dtoParcela.DataPrimeiraParcelaGrupo
                    If dtoParcela.DataInicioPrimeiroJuros.ToString <> "#12:00:00 AM#" Then parcela.DataInicioPrimeiroJuros = dtoParcela.DataInicioPrimeiroJuros
                    If dtoParcela.DataInicioReajuste.ToString <> "#12:00:00 AM#" Then parcela.DataInicioReajuste = dtoParcela.DataInicioReajuste
                    If dtoParcela.DataInicioSegundoJuros.ToString <> "#12:00:00 AM#" Then parcela.DataInicioSegundoJuros = dtoParcela.DataInicioSegundoJuros
                    If dtoParcela.DataProrrogacao.ToString <> "#12:00:00 AM#" Then parcela.DataProrrogacao = dtoParcela.DataProrrogacao
                    ' DataCompetencia becomes DataInicioPeriodoAluguel. If it equals
                    ' Date.MinValue, Nothing is assigned instead.
                    If dtoParcela.DataCompetencia.ToString <> "#12:00:00 AM#" Then
                        If Not dtoParcela.DataCompetencia.Equals(Date.MinValue) Then
                            parcela.DataInicioPeriodoAluguel = dtoParcela.DataCompetencia
                        Else
                            parcela.DataInicioPeriodoAluguel = Nothing
                        End If

                    End If
                    ' Receipts are processed in DTO order. Each one creates a new Recebimento that
                    ' is added to this installment only.
                    For Each dtoRecebimento As DTOAssistenteVendaRecebimento In dtoParcela.Recebimentos
                        recebimento = New Recebimento
                        recebimento.Contador = dtoRecebimento.Contador
                        recebimento.Tipo = dtoRecebimento.Tipo
                        ' Each receipt component is stored as pending plus confirmed. For example,
                        ' a principal of 100 with 50 confirmed gives ValorPercentualDoPrincipal =
                        ' 150.
                        recebimento.ValorPercentualDoPrincipal = dtoRecebimento.ValorPercentualDoPrincipal + dtoRecebimento.ValorPercentualDoPrincipalConfirmado
                        recebimento.ValorPercentualDoJuros = dtoRecebimento.ValorPercentualDoJuros + dtoRecebimento.ValorPercentualDoJurosConfirmado
                        recebimento.ValorPercentualDeCorrecao = dtoRecebimento.ValorPercentualDeCorrecao + dtoRecebimento.ValorPercentualDeCorrecaoConfirmado
                        recebimento.ValorPercentualDoJurosAtraso = dtoRecebimento.ValorPercentualDoJurosAtraso + dtoRecebimento.ValorPercentualDoJurosAtrasoConfirmado
                        recebimento.ValorPercentualDaMultaPorAtraso = dtoRecebimento.ValorPercentualDaMultaPorAtraso + dtoRecebimento.ValorPercentualDaMultaPorAtrasoConfirmado
                        recebimento.ValorPercentualDoAcrescimo = dtoRecebimento.ValorPercentualDoAcrescimo + dtoRecebimento.ValorPercentualDoAcrescimoConfirmado
                        recebimento.ValorPercentualDoDesconto = dtoRecebimento.ValorPercentualDoDesconto + dtoRecebimento.ValorPercentualDoDescontoConfirmado
                        recebimento.ValorPercentualDaCorrecaoPorAtraso = dtoRecebimento.ValorPercentualDaCorrecaoPorAtraso + dtoRecebimento.ValorPercentualDaCorrecaoPorAtrasoConfirmado
                        recebimento.ValorPercentualDoDescontoPorAntecipacao = dtoRecebimento.ValorPercentualDoDescontoPorAntecipacao + dtoRecebimento.ValorPercentualDoDescontoPorAntecipacaoConfirmado
                        recebimento.ValorPercentualDoJurosEmbutido = dtoRecebimento.ValorPercentualDoJurosEmbutido + dtoRecebimento.ValorPercentualDoJurosEmbutidoConfirmado
                        recebimento.ValorPercentualDeCorrecaoEmbutido = dtoRecebimento.ValorPercentualDeCorrecaoEmbutido + dtoRecebimento.ValorPercentualDeCorrecaoEmbutidoConfirmado
                        recebimento.ValorPercentualDaTaxaBoleto = dtoRecebimento.ValorPercentualDaTaxaBoleto + dtoRecebimento.ValorPercentualDaTaxaBoletoConfirmado
                        recebimento.ValorPercentualDoDescontoDeCustas = dtoRecebimento.ValorPercentualDoDescontoDeCustas + dtoRecebimento.ValorPercentualDoDescontoDeCustasConfirmado
                        recebimento.ValorPercentualDoDescontoDeImposto = dtoRecebimento.ValorPercentualDoDescontoDeImposto + dtoRecebimento.ValorPercentualDoDescontoDeImpostoConfirmado
                        recebimento.ValorPercentualDoDescontoCondicional = dtoRecebimento.ValorPercentualDoDescontoCondicional + dtoRecebimento.ValorPercentualDoDescontoCondicionalConfirmado
                        ' The Price principal and interest have no confirmed counterpart, so they
                        ' are copied without summing.
                        recebimento.ValorPercentualDoPrincipalPrice = dtoRecebimento.ValorPercentualDoPrincipalPrice
                        recebimento.ValorPercentualDoJurosPrice = dtoRecebimento.ValorPercentualDoJurosPrice
                        recebimento.Descricao = dtoRecebimento.Descricao
                        recebimento.Depositado = dtoRecebimento.Depositado
                        recebimento.ChequeNumero = dtoRecebimento.ChequeNumero
                        recebimento.ChequeBanco = dtoRecebimento.ChequeBanco
                        recebimento.ChequeAgencia = dtoRecebimento.ChequeAgencia
                        recebimento.ChequeConta = dtoRecebimento.ChequeConta
                        recebimento.BancoDeposito = dtoRecebimento.BancoDeposito
                        recebimento.AgenciaDeposito = dtoRecebimento.AgenciaDeposito
                        recebimento.ContaDeposito = dtoRecebimento.ContaDeposito
                        recebimento.HistoricoContabil = dtoRecebimento.HistoricoContabil
                        recebimento.CategControleFinancDeposito = dtoRecebimento.CategControleFinancDeposito
                        recebimento.Conciliado = dtoRecebimento.Conciliado
                        recebimento.UsuarioResponsavel = dtoRecebimento.UsuarioResponsavel


                        ' The confirmed parts are accumulated into the installment's confirmed
                        ' totals. For example, confirmed principals of 50 and 30 on two receipts
                        ' add 80 to ValorPrincipalConfirmado.
                        parcela.ValorPrincipalConfirmado += dtoRecebimento.ValorPercentualDoPrincipalConfirmado
                        parcela.ValorJurosContratoConfirmado += dtoRecebimento.ValorPercentualDoJurosConfirmado
                        parcela.ValorCorrecaoConfirmado += dtoRecebimento.ValorPercentualDeCorrecaoConfirmado
                        parcela.ValorJurosAtrasoConfirmado += dtoRecebimento.ValorPercentualDoJurosAtrasoConfirmado
                        parcela.ValorMultaConfirmado += dtoRecebimento.ValorPercentualDaMultaPorAtrasoConfirmado
                        parcela.ValorAcrescimoConfirmado += dtoRecebimento.ValorPercentualDoAcrescimoConfirmado
                        parcela.ValorDescontoConfirmado += dtoRecebimento.ValorPercentualDoDescontoConfirmado
                        parcela.ValorCorrecaoAtrasoConfirmado += dtoRecebimento.ValorPercentualDaCorrecaoPorAtrasoConfirmado
                        parcela.ValorDescontoAdiantamentoConfirmado += dtoRecebimento.ValorPercentualDoDescontoPorAntecipacaoConfirmado
                        parcela.ValorJurosContratoEmbutidoConfirmado += dtoRecebimento.ValorPercentualDoJurosEmbutidoConfirmado
                        parcela.ValorCorrecaoEmbutidaConfirmado += dtoRecebimento.ValorPercentualDeCorrecaoEmbutidoConfirmado

                        ' The unconfirmed parts are accumulated into the plain totals.
                        ' ValorPrincipal gets its final value below, depending on whether the
                        ' installment is received.
                        parcela.ValorPrincipal += dtoRecebimento.ValorPercentualDoPrincipal
                        parcela.ValorJurosContrato += dtoRecebimento.ValorPercentualDoJuros
                        parcela.ValorCorrecao += dtoRecebimento.ValorPercentualDeCorrecao
                        parcela.ValorJurosAtraso += dtoRecebimento.ValorPercentualDoJurosAtraso
                        parcela.ValorMulta += dtoRecebimento.ValorPercentualDaMultaPorAtraso
                        parcela.ValorAcrescimo += dtoRecebimento.ValorPercentualDoAcrescimo
                        parcela.ValorDesconto += dtoRecebimento.ValorPercentualDoDesconto
                        parcela.ValorCorrecaoAtraso += dtoRecebimento.ValorPercentualDaCorrecaoPorAtraso
                        parcela.ValorDescontoAdiantamento += dtoRecebimento.ValorPercentualDoDescontoPorAntecipacao
                        parcela.ValorJurosContratoEmbutido += dtoRecebimento.ValorPercentualDoJurosEmbutido
                        parcela.ValorCorrecaoEmbutida += dtoRecebimento.ValorPercentualDeCorrecaoEmbutido

                        ' Only receipts of Tipo "T" receive the card fields: fee flag, exit
                        ' number, terminal, NSU, reference, authorization, fee value, modality,
                        ' installment count and sales summary. Receipts of any other type keep
                        ' their defaults.
                        If recebimento.Tipo = "T" Then
                            recebimento.AtualizaTaxaCartao = dtoRecebimento.AtualizaTaxaCartao
                            recebimento.NumeroEntradaSaida = dtoRecebimento.NumeroSaidaTaxaCartao
                            recebimento.NumeroTerminal = dtoRecebimento.NumeroTerminalPagamento
                            recebimento.NSU = dtoRecebimento.NSU
                            recebimento.NumeroReferencia = dtoRecebimento.NumeroReferencia
                            recebimento.CodigoAutorizacao = dtoRecebimento.CodigoAutorizacao
                            recebimento.ValorTaxaCartao = dtoRecebimento.ValorTaxaCartao
                            recebimento.Modalidade = dtoRecebimento.ModalidadeCartao
                            recebimento.TotalParcelas = dtoRecebimento.TotalParcelasCartao
                            recebimento.NumeroResumoVendas = dtoRecebimento.NumeroResumoVendas
                        End If


                        ' The receipt dates use the same ToString guard as the installment dates.
                        If dtoRecebimento.DataConciliacao.ToString <> "#12:00:00 AM#" Then recebimento.DataConciliacao = dtoRecebimento.DataConciliacao
                        If dtoRecebimento.DataDeposito.ToString <> "#12:00:00 AM#" Then recebimento.DataDeposito = dtoRecebimento.DataDeposito
                        If dtoRecebimento.Data.ToString <> "#12:00:00 AM#" Then recebimento.Data = dtoRecebimento.Data
                        If dtoRecebimento.DataCadastro.ToString <> "#12:00:00 AM#" Then recebimento.DataCadastro = dtoRecebimento.DataCadastro

                        ' Because it is added after all of its fields are set, each Recebimento
                        ' reaches the list complete.
                        parcela.Recebimentos.Add(recebimento)
                    Next

                    ' An installment with ParcelaRecebida = 0 is marked Nao and its ValorPrincipal
                    ' is replaced by the DTO's value, which discards the principal accumulated
                    ' from its receipts. Any other value is marked Sim and keeps the accumulated
                    ' principal. For example, two receipts with principal 300 and 200 leave a
                    ' received installment with 500 added, while an unreceived one takes
                    ' dtoParcela.ValorPrincipal.
                    If dtoParcela.ParcelaRecebida = 0 Then
                        parcela.ParcelaRecebida = EnumeradoresVenda.SimNao.Nao
                        parcela.ValorPrincipal = dtoParcela.ValorPrincipal
                    Else
                        parcela.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim
                    End If

                    ' These dates are set after the receipt loop. They use the same ToString guard
                    ' as the earlier dates.
                    If dtoParcela.DataRecebimento.ToString <> "#12:00:00 AM#" Then parcela.DataRecebimento = dtoParcela.DataRecebimento
                    If dtoParcela.DataCalculoReajuste.ToString <> "#12:00:00 AM#" Then parcela.DataCalculoReajuste = dtoParcela.DataCalculoReajuste
                    If dtoParcela.DataCadastro.ToString <> "#12:00:00 AM#" Then parcela.DataCadastro = dtoParcela.DataCadastro

                    ' The list is returned to TraduzDTOVendaEmVenda, which then passes it to
                    ' PreencheDadosDeRecebimentoDaParcela.
                    listaDeParcelas.Add(parcela)
                Next

                Return listaDeParcelas
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies each comment's date, text and user into a ComentarioDaVenda, keeping input order.
        ''' </summary>
        Private Function TraduzListaDTOComentarioEmComentarios(ByVal venda As DTOAssistenteVenda) As List(Of ComentarioDaVenda)
            Dim listaDeComentarios As New List(Of ComentarioDaVenda)
            Dim comentario As ComentarioDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                ' An empty Comentarios list gives an empty result.
                For Each dtoComentario As DTOAssistenteVendaComentario In venda.Comentarios
                    comentario = New ComentarioDaVenda

                    comentario.Data = dtoComentario.Data
                    comentario.Comentario = dtoComentario.Comentario
                    comentario.Usuario = dtoComentario.Usuario

                    listaDeComentarios.Add(comentario)
                Next

                Return listaDeComentarios
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each commission DTO to a ControleDeComissaoDaVenda. Integer codes become SimNao,
        ''' StatusComissao, TipoLancamentoDoControleDeComissao and TipoDePagamentoDaComissao through
        ''' unchecked CType casts.
        ''' </summary>
        Private Function TraduzListaDTOComissaoEmComissao(ByVal venda As DTOAssistenteVenda) As List(Of ControleDeComissaoDaVenda)
            Dim listaDeComissoes As New List(Of ControleDeComissaoDaVenda)
            Dim comissao As ControleDeComissaoDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                For Each dtoComissao As DTOAssistenteVendaComissao In venda.Comissoes
                    comissao = New ControleDeComissaoDaVenda

                    comissao.CodigoDoCargo = dtoComissao.CodigoDoCargo
                    comissao.CodigoPessoa = dtoComissao.CodigoPessoa
                    comissao.CpfCnpjDaPessoa = dtoComissao.CpfCnpjDaPessoa
                    ' The accrual, cancellation, discount, release and payment dates are copied
                    ' unguarded. Only DataPrevistaPagamento below uses the ToString guard.
                    comissao.DataAcrescimoDaComissao = dtoComissao.DataAcrescimoDaComissao
                    comissao.DataCancelamentoDaComissao = dtoComissao.DataCancelamentoDaComissao
                    comissao.DataDescontoDoComissao = dtoComissao.DataDescontoDoComissao
                    comissao.DataLiberacaoDaComissao = dtoComissao.DataLiberacaoDaComissao
                    comissao.DataPagamento = dtoComissao.DataPagamento
                    comissao.NumeroComissao = dtoComissao.NumeroComissao
                    comissao.NumeroRecibo = dtoComissao.NumeroRecibo
                    comissao.ObservacoesCancelamento = dtoComissao.ObservacoesCancelamento
                    comissao.PorcentagemVenda = dtoComissao.PorcentagemVenda
                    comissao.UsuarioAcrescimo = dtoComissao.UsuarioAcrescimo
                    comissao.UsuarioCancelouComissao = dtoComissao.UsuarioCancelouComissao
                    comissao.UsuarioDesconto = dtoComissao.UsuarioDesconto
                    comissao.UsuarioLiberacao = dtoComissao.UsuarioLiberacao
                    comissao.UsuarioRealizouPagamento = dtoComissao.UsuarioRealizouPagamento
                    comissao.ValorAcrescimo = dtoComissao.ValorAcrescimo
                    comissao.ValorDaComissao = dtoComissao.ValorDaComissao
                    comissao.ValorDesconto = dtoComissao.ValorDesconto
                    ' The casts keep values with no matching enum member as raw numbers.
                    comissao.GerarProcessoDePagamento = CType(dtoComissao.GerarProcessoDePagamento, EnumeradoresVenda.SimNao)
                    comissao.StatusComissao = CType(dtoComissao.StatusComissao, EnumeradoresVenda.StatusComissao)
                    comissao.TipoDeLancamento = CType(dtoComissao.TipoDeLancamento, EnumeradoresVenda.TipoLancamentoDoControleDeComissao)
                    comissao.TipoDePagamento = CType(dtoComissao.TipoDePagamento, EnumeradoresVenda.TipoDePagamentoDaComissao)
                    comissao.EmpresaPagamento = dtoComissao.EmpresaPagamento
                    comissao.BancoPagamento = dtoComissao.BancoPagamento
                    comissao.ContaPagamento = dtoComissao.ContaPagamento
                    ' The expected payment date is copied only when its ToString text differs from
                    ' "#12:00:00 AM#".
                    If dtoComissao.DataPrevistaPagamento.ToString <> "#12:00:00 AM#" Then comissao.DataPrevistaPagamento = dtoComissao.DataPrevistaPagamento
                    ' The linked installment's number, general number and type map to
                    ' NumeroParcela, NumeroParcelaGeral and TipoParcela.
                    comissao.NumeroParcela = dtoComissao.NumParcelaVinculada
                    comissao.NumeroParcelaGeral = dtoComissao.NumParcelaGeralVinculada
                    comissao.TipoParcela = dtoComissao.TipoParcelaVinculada
                    comissao.StatusEscritura = dtoComissao.StatusEscritura
                    comissao.ParcelamentoAut = dtoComissao.ParcelamentoAut
                    comissao.PorcentagemComissao = dtoComissao.PorcentagemComissao
                    ' PorcentagemTotal comes from TotalComissao.
                    comissao.PorcentagemTotal = dtoComissao.TotalComissao

                    listaDeComissoes.Add(comissao)
                Next

                Return listaDeComissoes
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each insurance DTO to a Seguro. TipoDoValorDoSeguro is cast to SimNao and
        ''' TipoDeSeguro to its own enum, both without checks.
        ''' </summary>
        Private Function TraduzListaDTOSeguroEmSeguro(ByVal venda As DTOAssistenteVenda) As List(Of Seguro)
            Dim listaDeSeguros As New List(Of Seguro)
            Dim seguro As Seguro

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                For Each dtoSeguro As DTOAssistenteVendaSeguro In venda.Seguros
                    seguro = New Seguro

                    ' The insurance fields are copied with no lookup or validation.
                    seguro.Cap = dtoSeguro.Cap
                    seguro.DataDeCadastro = dtoSeguro.DataDeCadastro
                    seguro.UsuarioDeCadastro = dtoSeguro.UsuarioDeCadastro
                    seguro.ValorSeguro = dtoSeguro.ValorSeguro
                    seguro.TipoDoValorDoSeguro = CType(dtoSeguro.TipoDoValorDoSeguro, EnumeradoresVenda.SimNao)
                    seguro.TipoDeSeguro = CType(dtoSeguro.TipoDeSeguro, EnumeradoresVenda.TipoDeSeguro)

                    listaDeSeguros.Add(seguro)
                Next

                Return listaDeSeguros
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns Nothing when the DTO's linked sale has Empresa = 0, so venda.VendaVinculada is
        ''' left Nothing. Otherwise it copies the company, number, works and registration data. The
        ''' DTO's VendaVinculada must not be Nothing, because it is read before any test.
        ''' </summary>
        Private Function TraduzDTOVendaVinculadaEmVendaVinculada(ByVal venda As DTOAssistenteVenda) As VendaVinculada
            Dim vendaVinculada As New VendaVinculada

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                ' On this early return the object created above is discarded.
                If venda.VendaVinculada.Empresa = 0 Then Return Nothing
                vendaVinculada.DataDeCadastro = venda.VendaVinculada.DataDeCadastro
                vendaVinculada.Empresa = venda.VendaVinculada.Empresa
                vendaVinculada.Numero = venda.VendaVinculada.Numero
                vendaVinculada.Obra = venda.VendaVinculada.Obra
                vendaVinculada.UsuarioDeCadastro = venda.VendaVinculada.UsuarioDeCadastro

                ' The number is copied as given. No lookup confirms that the linked sale exists.
                Return vendaVinculada
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each index plan DTO (date, group, reajuste index) to a PlanoIndexadorDaVenda,
        ''' keeping order.
        ''' </summary>
        Private Function TraduzListaDTOPlanoIndexadorEmPlanosIndexadores(ByVal venda As DTOAssistenteVenda) As List(Of PlanoIndexadorDaVenda)
            Dim listaDePlanosIndexadores As New List(Of PlanoIndexadorDaVenda)
            Dim planoIndexador As PlanoIndexadorDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                For Each dtoPlanoIndexador As DTOAssistenteVendaPlanoIndexador In venda.PlanosIndexadores
                    planoIndexador = New PlanoIndexadorDaVenda

                    ' The group value here pairs with each installment's GrupoPlanoIndexador.
                    planoIndexador.Data = dtoPlanoIndexador.Data
                    planoIndexador.Grupo = dtoPlanoIndexador.Grupo
                    planoIndexador.IndiceReajuste = dtoPlanoIndexador.IndiceReajuste

                    listaDePlanosIndexadores.Add(planoIndexador)
                Next

                Return listaDePlanosIndexadores
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each tax DTO to an ImpostoDaVenda by copying rate, CAP, code, accounting history
        ''' and base value.
        ''' </summary>
        Private Function TraduzListaDTOImpostoEmImpostos(ByVal venda As DTOAssistenteVenda) As List(Of ImpostoDaVenda)
            Dim listaDeImpostos As New List(Of ImpostoDaVenda)
            Dim imposto As ImpostoDaVenda

            Try
                ' Limpa a propriedade 'Mensagem'
                LimparMensagem()

                For Each dtoImposto As DTOAssistenteVendaImposto In venda.Impostos
                    imposto = New ImpostoDaVenda

                    ' The rate and base value are copied only. No tax amount is computed here.
                    imposto.Aliquota = dtoImposto.Aliquota
                    imposto.CAP = dtoImposto.CAP
                    imposto.Codigo = dtoImposto.Codigo
                    imposto.HistoricoLancamentoContabil = dtoImposto.HistoricoLancamentoContabil
                    imposto.ValorBase = dtoImposto.ValorBase

                    listaDeImpostos.Add(imposto)
                Next

                Return listaDeImpostos
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds an in-memory recordset with one row per installment group, for callers that work
        ''' with recordsets. The title is resolved through repository lookups, and the Status text
        ''' is reduced to "S" or "N".
        ''' </summary>
        Public Function TraduzDTOGruposParcelasEmRecordset(ByVal grupos As DTOAssistenteVendaGruposParcelas) As UAUADODB.Recordset
            Dim rs As UAUADODB.Recordset

            ' The recordset is built from scratch on each call and returned to the caller.
            Try
                rs = New UAUADODB.Recordset

                With rs
                    ' All columns are appended before Open. Open is called with no source, so the
                    ' recordset holds only the rows added below.
                    .Fields.Append("NumeroGrupo", UAUADODB.DataTypeEnum.adDouble)
                    .Fields.Append("Titulo", UAUADODB.DataTypeEnum.adVarChar, 100)
                    .Fields.Append("QuantidadeParcela", UAUADODB.DataTypeEnum.adDouble)
                    .Fields.Append("DataVencimento", UAUADODB.DataTypeEnum.adDate)
                    .Fields.Append("Valor", UAUADODB.DataTypeEnum.adDouble)
                    .Fields.Append("Status", UAUADODB.DataTypeEnum.adVarChar, 1)
                    ' TipoParcelamento is the only column declared nullable.
                    .Fields.Append("TipoParcelamento", UAUADODB.DataTypeEnum.adDouble, 1, UAUADODB.FieldAttributeEnum.adFldIsNullable)

                    .Open()
                End With

                ' Each group follows the same row cycle: AddNew, set the fields, then Update to
                ' commit the row. An empty GruposParcelas returns an open recordset with no rows.
                For Each grupo As DTOAssistenteVendaGrupoParcela In grupos.GruposParcelas
                    Dim parcela As Repositorio.Parcelas
                    Dim custa As Repositorio.CustasTipo

                    rs.AddNew()

                    ' Each group loads its installment-type record by key from TipoParcela, and
                    ' that record supplies the default title.
                    parcela = New Repositorio.Parcelas
                    parcela.LoadByPrimaryKey(grupo.TipoParcela)

                    rs.Fields("NumeroGrupo").Value = grupo.NumeroGrupo

                    Select Case grupo.TipoParcela
                        ' Type "0" titles append " - MIP" when TipoSeguro is 0 and " - DFI" for
                        ' any other value. For example, a description "Seguro" with TipoSeguro 1
                        ' gives "Seguro - DFI".
                        Case "0" : rs.Fields("Titulo").Value = parcela.Descricao_par & " - " & IIf(grupo.TipoSeguro = 0, "MIP", "DFI")
                        Case "1"
                            ' For type "1", a positive TipoCusta loads that cost type and uses its
                            ' description. Zero or below falls back to the installment-type
                            ' description.
                            If grupo.TipoCusta > 0 Then
                                custa = New Repositorio.CustasTipo
                                custa.LoadByPrimaryKey(grupo.TipoCusta)

                                rs.Fields("Titulo").Value = custa.Descr_Ctp
                            Else
                                rs.Fields("Titulo").Value = parcela.Descricao_par
                            End If
                        ' Every other type uses the installment-type description.
                        Case Else
                            rs.Fields("Titulo").Value = parcela.Descricao_par
                    End Select

                    rs.Fields("QuantidadeParcela").Value = grupo.QuantidadeParcela
                    rs.Fields("DataVencimento").Value = grupo.DataVencimento
                    rs.Fields("Valor").Value = grupo.Valor

                    ' Status is reduced to one character. Nothing or an empty string gives "N",
                    ' and any other text, such as "X", gives "S".
                    If String.IsNullOrEmpty(grupo.Status) Then
                        rs.Fields("Status").Value = "N"
                    Else
                        rs.Fields("Status").Value = "S"
                    End If

                    ' TipoParcelamento is copied as given into the nullable column.
                    rs.Fields("TipoParcelamento").Value = grupo.TipoParcelamento

                    ' Update commits the current row before the next AddNew.
                    rs.Update()
                Next

                ' The recordset is returned open, which leaves it to the caller to use and close.
                Return rs
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the real-estate financing data from three CRM fields: signing date, pre-financing
        ''' value and financing value. Unlike the list translators, it does not reset Mensagem.
        ''' </summary>
        Private Function TraduzListaDTOVendasFinancImobEmVendasFinancImob(ByVal venda As DTOAssistenteVenda) As VendasFinancImob
            Dim finanImob As New VendasFinancImob
            Try
                finanImob.DataAssinatura = venda.CRM.DataAssinaturaContrato
                finanImob.ValorPreFinanciamento = venda.CRM.ValorPreFinanciamento
                finanImob.ValorFinanciamento = venda.CRM.ValorFinanciamento
                Return finanImob
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the receivables settings from six Parametros fields. TraduzDTOVendaEmVenda later
        ''' writes the same six values again onto venda.ConfiguracoesRecebiveis.
        ''' </summary>
        Private Function TraduzListaDTOVendasEmConfigRegistroRecebiveis(ByVal venda As DTOAssistenteVenda) As VendasConfRecebiveis
            Dim confRe As New VendasConfRecebiveis
            Try
                confRe.TipoContrato = venda.Parametros.TipoContrato
                confRe.TipoAmortizacao = venda.Parametros.TipoAmortizacao
                confRe.IndicePreObra = venda.Parametros.IndicePreObra
                confRe.IndicePosObra = venda.Parametros.IndicePosObra
                ' JurosAnual is read from JurosAnualPercent. The value is copied, not converted.
                confRe.JurosAnual = venda.Parametros.JurosAnualPercent
                confRe.AplicacaoJuros = venda.Parametros.AplicacaoJuros

                Return confRe
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
