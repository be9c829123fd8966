' Builds API sale models from two sources: history sale records in the lists of
' ConfiguracoesImportacaoVendaHistorico, and live business sale objects. Each Preenche method
' filters one of those lists by the history sale's company and sale number. It then maps every
' match onto a list of the HistoricoVenda, using Parallel.ForEach with a SyncLock on the target
' list. PreencheParcelas links tax discounts to entries of venda.Itens, so the items must be in
' place before it runs. PopulaVendasFromVendasDoBusiness walks the live sales one at a time and
' fills fresh ConcurrentBags for each sale. None of these paths keeps the source order of the
' records.
Imports UAU.Vendas.FuncoesGlobais
Imports Talledex.UAU.ADO
Imports Talledex.UAU.Vendas.FuncoesGlobais.VendasGlobais
Imports System.Web.Http
Imports UAU.Vendas.ObjetosDeNegocio.Venda
Imports System.Net.Http
Imports UAUApi.Models.Venda
Imports UAUApi.Venda.FuncoesGlobaisVenda
Imports Talledex.UAU.Vendas.FuncoesGlobais
Imports Talledex.UAU.Repositorio
Imports UAUApi.Venda.ExpresaoGetVenda
Imports System.Threading.Tasks
Imports System.Web.Http.Description
Imports UAUApi.Helpers
Imports UAU.NotasFiscais.AppServices
Imports System.Net.Http.Formatting
Imports System.Collections.Concurrent
Imports UAU.ContratosVendas.AppServices
Imports UAU.Vendas.Enumeradores
Imports UAU.ContratosVendas.Enumeradores

Namespace Venda
Partial Public Class VendaController
    Inherits ApiController



#Region "Vendas Ativas"
    ''' <summary>
    ''' Copies the index plans of one history sale into the API model. A plan record belongs to the
    ''' sale only when both its company and its sale number match the sale's.
    ''' </summary>
    Private Sub PreenchePlanosIndexadores(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' The query runs once and is copied into a list before the parallel loop starts, so the
        ' loop works on a fixed set and does not evaluate the filter again. Example: for a sale
        ' with company 1 and sale number 10, a plan row with company 1 and sale 10 is kept, while
        ' rows with company 2 and sale 10, or company 1 and sale 11, are dropped. The method only
        ' appends, so plans already in venda.PlanosIndexadores stay there.
        Dim planosIndexadores =
                (From i As Talledex.UAU.Repositorio.PlanoIndexadorHistInfo In configuracoesImportacaoVendaHistorico.PlanosIndexadoresConsulta
                 Where
                    i.Empresa_pidxh = h.Empresa_vdh AndAlso
                    i.NumVenda_pidxh = h.NumVend_vdh).ToList

        ' Parallel.ForEach returns only after every plan has been added. The order of the added
        ' plans is not tied to their order in the query result.
        Parallel.ForEach(planosIndexadores, Sub(item)
                                                ' List.Add does not support concurrent callers, so
                                                ' locking the target list itself makes the worker
                                                ' threads add one at a time; without the lock,
                                                ' entries could be lost or the list could throw. Any
                                                ' other code that locks the same list object waits
                                                ' for these adds.
                                                SyncLock venda.PlanosIndexadores
                                                ' Each plan row becomes one PlanoIndexadorDaVenda.
                                                ' The date, the group and the adjustment index are
                                                ' copied unchanged, with no conversion or check.
                                                venda.PlanosIndexadores.Add(New PlanoIndexadorDaVenda With {
                                                                                .Data = item.Data_pidxh,
                                                                                .Grupo = item.GrupoIdx_pidxh,
                                                                                .IndiceReajuste = item.IdxReaj_pidxh
                                                                                })
                                                End SyncLock
                                            End Sub)
    End Sub


    ''' <summary>
    ''' Builds one client entry for each client record of the history sale, matched on company and
    ''' sale number. The CPF/CNPJ comes from the clientesPessoa person list.
    ''' </summary>
    Private Sub PreencheClientes(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' This is the same company and sale-number filter used by the other Preenche methods,
        ' evaluated once into a list. A sale with no client rows leaves venda.Clientes untouched.
        Dim clientes =
                (From i As Talledex.UAU.Repositorio.VendaClienteHistInfo In configuracoesImportacaoVendaHistorico.ClientesVendaHistConsulta
                 Where
                     i.Empresa_vch = h.Empresa_vdh AndAlso
                     i.NumVend_vch = h.NumVend_vdh).ToList
        ' If any iteration throws, Parallel.ForEach stops and rethrows the error wrapped in an
        ' AggregateException, and clients added before that stay in venda.Clientes. The
        ' ClienteDaVenda is built and the person lookup is done outside the lock, so only the
        ' final Add is serialised.
        Parallel.ForEach(clientes, Sub(cli)
                                       ' These three fields are set for every client. The holder
                                       ' percentage and the CPF/CNPJ are filled below only when
                                       ' data exists.
                                       Dim cliente As New ClienteDaVenda With {
                                            .CodigoCliente = cli.CodPes_vch,
                                            .EmitirBoleto = cli.EmiteBoleto_vch,
                                            .TipoDeCliente = cli.Tipo_vch
                                        }

                                       ' The holder percentage is copied only when the column
                                       ' holds a value. Otherwise the model keeps its default.
                                       If Not cli.IsColumnNull(cli.ColumnNames.PorcTitular_vch) Then
                                           cliente.PercentualDoTitular = cli.PorcTitular_vch
                                       End If

                                       ' Looks up the person by client code and takes the first
                                       ' match. If there is no match, CpfCnpjDoCliente stays
                                       ' unset, and the client is still added.
                                       Dim pessoa As Talledex.UAU.Repositorio.PessoasInfo = (From p As Talledex.UAU.Repositorio.PessoasInfo In clientesPessoa Where p.Cod_pes = cli.CodPes_vch).FirstOrDefault

                                       ' clientesPessoa is not passed in, so every thread reads
                                       ' the same person list at once, and this loop only reads
                                       ' it. The lookup scans that list once per client: a sale
                                       ' with 3 clients checked against 1000 people does up to
                                       ' 3000 comparisons.
                                       If Not IsNothing(pessoa) Then
                                           cliente.CpfCnpjDoCliente = pessoa.Cpf_pes
                                       End If

                                       ' The lock is taken on venda.Clientes, the object that
                                       ' receives the Add, so clients from different threads go in
                                       ' one at a time. Their final order follows thread
                                       ' completion, not the order of the client rows.
                                       SyncLock venda.Clientes
                                       venda.Clientes.Add(cliente)
                                       End SyncLock
                                   End Sub)


    End Sub

    ''' <summary>
    ''' Copies the tax records of the history sale, matched on company and sale number, one
    ''' ImpostoDaVenda per record.
    ''' </summary>
    Private Sub PreencheImpostos(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' Tax rows are kept when Empresa_vimph and NumVend_vimph equal the sale's company and sale
        ' number. The result is fixed in a list before the loop, and an empty result adds nothing.
        Dim impostos =
                (From i As Talledex.UAU.Repositorio.VendaImpostoHistInfo In configuracoesImportacaoVendaHistorico.ImpostosVendaHistConsulta
                 Where
                     i.Empresa_vimph = h.Empresa_vdh AndAlso
                     i.NumVend_vimph = h.NumVend_vdh).ToList


        ' The whole ImpostoDaVenda is built while the lock is held, unlike in the client and
        ' parameter loops. Only the enumeration is spread over threads, and the mapping of each
        ' tax row is serialised.
        Parallel.ForEach(impostos, Sub(imp)
                                       ' Locking venda.Impostos keeps concurrent adds from
                                       ' corrupting the list. The taxes end up in completion
                                       ' order, so Codigo, not list position, links each entry to
                                       ' its row.
                                       SyncLock venda.Impostos
                                       venda.Impostos.Add(New ImpostoDaVenda With {
                                                              .Aliquota = imp.PorcImposto_vimph,
                                                              .CAP = imp.CAP_vimph,
                                                              .Codigo = imp.CodDescCon_vimph,
                                                              .HistoricoLancamentoContabil = imp.HistLanc_vimph,
                                                              .ValorBase = imp.ValBase_vimph
                                                           })
                                       End SyncLock
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Copies the insurance records of the history sale, matched on company and sale number. The
    ''' list is named impostos, but it holds VendasSeguroHistInfo rows.
    ''' </summary>
    Private Sub PreencheSeguro(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' The result is typed as a list of VendasSeguroHistInfo, filtered on the _vsegh company
        ' and sale-number columns. A sale with no insurance rows leaves venda.Seguros unchanged.
        Dim impostos As List(Of Talledex.UAU.Repositorio.VendasSeguroHistInfo) =
                (From i In configuracoesImportacaoVendaHistorico.VendasSeguroHistConsulta
                 Where
                     i.Empresa_vsegh = h.Empresa_vdh AndAlso
                     i.NumVend_vsegh = h.NumVend_vdh).ToList


        ' As in the tax loop, each Seguro is built while the lock on venda.Seguros is held.
        ' Registration date, CAP, type, registering user and value are copied as stored.
        Parallel.ForEach(impostos, Sub(seg)
                                       SyncLock venda.Seguros
                                       venda.Seguros.Add(New Seguro With {
                                                          .DataDeCadastro = seg.DataCad_vsegh,
                                                          .Cap = seg.Cap_vsegh,
                                                          .TipoDeSeguro = seg.Tipo_vsegh,
                                                          .UsuarioDeCadastro = seg.UsrCad_vsegh,
                                                          .ValorSeguro = seg.Valor_vsegh
                                                           })
                                       End SyncLock
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Turns each payment-parameter log record of the history sale into a ParametrosDaVenda. The
    ''' record is matched on company and sale number.
    ''' </summary>
    Private Sub PreencheParametros(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' Parameter log rows are kept when Empresa_Vlp and NumVend_Vlp equal the sale's company
        ' and sale number. The filtered list is complete before any parameter is mapped.
        Dim parametros =
                (From i As Talledex.UAU.Repositorio.VendasLogParcHistInfo In configuracoesImportacaoVendaHistorico.VendaLogParcHistConsulta
                 Where
                     i.Empresa_Vlp = h.Empresa_vdh AndAlso
                     i.NumVend_Vlp = h.NumVend_vdh).ToList

        ' Each parameter row is mapped on a worker thread. The object is built outside the lock,
        ' and only the Add is serialised.
        Parallel.ForEach(parametros, Sub(param)
                                         ' CobrarJurosProRata is a comparison of the stored number
                                         ' with zero: a stored 0 becomes False, and 1 or any other
                                         ' non-zero value, such as 2, becomes True.
                                         ' CobrarJurosProRataNoPrimeiroMes is assigned directly,
                                         ' without that comparison.
                                         Dim parametroDaVenda As New ParametrosDaVenda With {
                                                                         .Amortizacao = param.Amort_Vlp,
                                                                         .CobrarJurosProRata = param.CobrarJurosProRata_vlp <> 0,
                                                                         .CobrarJurosProRataNoPrimeiroMes = param.CobrarJurosProRataPrimeiroMes_vlp,
                                                                         .DataDeReajuste = param.DtReaj_Vlp,
                                                                         .DataPrimeiraParcela = param.DtParc_Vlp,
                                                                         .DataPrimeiroJuros = param.DtJuros_Vlp,
                                                                         .DiasDeCarenciaCorrecaoPorAtraso = param.CarenciaAtrasoCorrecao_vlp,
                                                                         .DiasDeCarenciaJurosPorAtraso = param.CarenciaAtraso_vlp,
                                                                         .Frequencia = param.Como_Vlp,
                                                                         .Numero = param.NumParam_Vlp,
                                                                         .Reajuste = param.IdxReaj_Vlp,
                                                                         .TaxaPrimeiroJuros = param.Juros_Vlp,
                                                                         .Tipo = param.Tipo_Vlp,
                                                                         .Valor = param.Valor_Vlp
                                                                     }

                                         ' The second-interest date and the second-interest rate
                                         ' are nullable columns. Each is copied only when present,
                                         ' so a parameter with no second interest period keeps the
                                         ' model defaults.
                                         If Not param.IsColumnNull(param.ColumnNames.DataSegJuros_vlp) Then
                                             parametroDaVenda.DataSegundoJuros = param.DataSegJuros_vlp
                                         End If

                                         If Not param.IsColumnNull(param.ColumnNames.PorcSegJuros_vlp) Then
                                             parametroDaVenda.PercentualSegundoJuros = param.PorcSegJuros_vlp
                                         End If

                                         ' Locking venda.Parametros serialises the adds. List
                                         ' position does not follow row order, and Numero carries
                                         ' NumParam_Vlp from each row.
                                         SyncLock venda.Parametros
                                         venda.Parametros.Add(parametroDaVenda)
                                         End SyncLock
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Copies live business sales into API sale models. The sales are walked one after another, and
    ''' each sale's parameters, clients and items are copied in parallel.
    ''' </summary>
    Private Sub PopulaVendasFromVendasDoBusiness(vendas As ConcurrentBag(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda), vendasForReturn As ConcurrentBag(Of Models.Venda.Venda))
        ' The bags are created inside the loop, so each sale gets its own collections and no
        ' entries carry over from the previous sale.
        For Each v In vendas
            ' Each pass of the outer loop handles one sale. The loop itself is sequential, but
            ' enumerating a ConcurrentBag goes over a snapshot in no guaranteed order, so
            ' vendasForReturn does not keep the order in which the sales were put into vendas.
            Dim itens As ConcurrentBag(Of ItemDaVenda)
            Dim parametros As ConcurrentBag(Of ParametrosDaVenda)
            Dim clientes As ConcurrentBag(Of ClienteDaVenda)
            Dim impostos As ConcurrentBag(Of ImpostoDaVenda)
            Dim parcelas As ConcurrentBag(Of Parcela)
            Dim comissoes As ConcurrentBag(Of ControleDeComissaoDaVenda)
            Dim seguros As ConcurrentBag(Of Seguro)
            Dim planosDeIndexadores As ConcurrentBag(Of PlanoIndexadorDaVenda)
            Dim comentarios As ConcurrentBag(Of ComentarioDaVenda)

            itens = New ConcurrentBag(Of ItemDaVenda)

            ' ConcurrentBag accepts adds from the parallel loop below. Enumerating it later does
            ' not give the parameters in the order of v.Parametros.
            parametros = New ConcurrentBag(Of ParametrosDaVenda)
            ' ConcurrentBag.Add accepts calls from many threads, so no SyncLock is needed here.
            ' Compared with PreencheParametros, this mapping also sets QuantidadeDeParcelas,
            ' ReferenciaAmortizacao and CobrarJurosPrimeiroPeriodo. It copies CobrarJurosProRata
            ' and the second-interest fields as they are, with no conversion or null-column test.
            Parallel.ForEach(v.Parametros, Sub(param As UAU.Vendas.ObjetosDeNegocio.Venda.ParametrosDaVenda)
                                               ' The business ParametrosDaVenda is copied field by
                                               ' field into a new API ParametrosDaVenda. The source
                                               ' object is only read, never changed.
                                               parametros.Add(New ParametrosDaVenda With {
                                                  .Amortizacao = param.Amortizacao,
                                                  .CobrarJurosPrimeiroPeriodo = param.CobrarJurosPrimeiroPeriodo,
                                                  .CobrarJurosProRata = param.CobrarJurosProRata,
                                                  .CobrarJurosProRataNoPrimeiroMes = param.CobrarJurosProRataNoPrimeiroMes,
                                                  .DataDeReajuste = param.DataDeReajuste,
                                                  .DataPrimeiraParcela = param.DataPrimeiraParcela,
                                                  .DataPrimeiroJuros = param.DataPrimeiroJuros,
                                                  .DataSegundoJuros = param.DataSegundoJuros,
                                                  .DiasDeCarenciaCorrecaoPorAtraso = param.DiasDeCarenciaCorrecaoPorAtraso,
                                                  .DiasDeCarenciaJurosPorAtraso = param.DiasDeCarenciaJurosPorAtraso,
                                                  .Frequencia = param.Frequencia,
                                                  .Numero = param.Numero,
                                                  .PercentualSegundoJuros = param.PercentualSegundoJuros,
                                                  .QuantidadeDeParcelas = param.QuantidadeDeParcelas,
                                                  .Reajuste = param.Reajuste,
                                                  .ReferenciaAmortizacao = param.ReferenciaAmortizacao,
                                                  .TaxaPrimeiroJuros = param.TaxaPrimeiroJuros,
                                                  .Tipo = param.Tipo,
                                                  .Valor = param.Valor
                                               })
                                           End Sub)

            ' A new bag is made for each sale, so a sale's clients never mix with those of another
            ' sale.
            clientes = New ConcurrentBag(Of ClienteDaVenda)
            ' Clients are copied as complete business objects. CpfCnpjDoCliente and Principal come
            ' straight from the source, with no lookup in clientesPessoa as in PreencheClientes.
            Parallel.ForEach(v.Clientes, Sub(cli)
                                             clientes.Add(New ClienteDaVenda With {
                                                       .CodigoCliente = cli.CodigoCliente,
                                                       .CpfCnpjDoCliente = cli.CpfCnpjDoCliente,
                                                       .EmitirBoleto = cli.EmitirBoleto,
                                                       .PercentualDoTitular = cli.PercentualDoTitular,
                                                       .Principal = cli.Principal,
                                                       .TipoDeCliente = cli.TipoDeCliente
                                                          })
                                         End Sub)

            ' Items go into the bag created above, before the parameters and clients were copied.
            Parallel.ForEach(v.Itens, Sub(item)
                                          ' Nine item fields are copied per item. NumeroItem is
                                          ' carried over unchanged, so the API items keep the item
                                          ' numbers of the business sale.
                                          itens.Add(New ItemDaVenda With {
                                           .CodigoPersonalizacao = item.CodigoPersonalizacao,
                                           .CodigoProduto = item.CodigoProduto,
                                           .Contrato = item.Contrato,
                                           .NumeroItem = item.NumeroItem,
                                           .PercentualComissao = item.PercentualComissao,
                                           .PercentualDoItem = item.PercentualDoItem,
                                           .Preco = item.Preco,
                                           .Quantidade = item.Quantidade,
                                           .ValorComissaoDireta = item.ValorComissaoDireta
                                          })
                                      End Sub)


            ' Each Parallel.ForEach above has finished before this point, so the clients, items
            ' and parameters are complete when they are attached to the returned sale.
            vendasForReturn.Add(New Models.Venda.Venda With {
                                   .Clientes = clientes,
                                   .Codigo = v.Codigo,
                                   .EstabelecimentoConfVendaPerAquisitivo = v.EstabelecimentoConfVendaPerAquisitivo,
                                   .Empreendimento = v.Empreendimento,
                                   .EmpreendimentoConfVenda = v.EmpreendimentoConfVenda,
                                   .Empresa = v.Empresa,
                                   .EsquemaNegociacaoConfVenda = v.EsquemaNegociacaoConfVenda,
                                   .Filial = v.Filial,
                                   .FilialConfVenda = v.FilialConfVenda,
                                   .Itens = itens,
                                   .Parametros = parametros,
                                   .PlanoCorretagemConfVenda = v.PlanoCorretagemConfVenda,
                                   .CodpesMarido = v.CodpesMarido,
                                   .CodpesResponsavelConfVenda = v.CodpesResponsavelConfVenda,
                                   .CodpesVendedorInternoConfVenda = v.CodpesVendedorInternoConfVenda,
                                   .TipoImpostoRetido = v.TipoImpostoRetido,
                                   .VendaEspeciesConfVenda = v.VendaEspeciesConfVenda
                              })
        Next
    End Sub

    ''' <summary>
    ''' Builds the instalments of one history sale from its receivable records, matched on company
    ''' and sale number. Each instalment also gets its conditional discount and its tax discounts.
    ''' </summary>
    Private Sub PreencheParcelas(ByVal h As Talledex.UAU.Repositorio.VendaHistInfo, ByVal venda As Models.Venda.HistoricoVenda, ByVal configuracoesImportacaoVendaHistorico As ConfiguracoesImportacaoVendaHistorico)
        ' For every instalment, the method scans the whole conditional-discount and tax-discount
        ' lists. The work grows with the number of instalments times the size of those lists.
        Dim contasReceberHistorico As New List(Of Talledex.UAU.Repositorio.ContasReceberHistInfo)
        ' The empty list is replaced at once by the filtered result, matched on Empresa_prc and
        ' NumVend_prc. A sale with no receivable rows adds no instalments.
        contasReceberHistorico = (From contarec As Talledex.UAU.Repositorio.ContasReceberHistInfo In configuracoesImportacaoVendaHistorico.ContasReceberHistConsulta
                                  Where
                                      contarec.Empresa_prc = h.Empresa_vdh AndAlso
                                      contarec.NumVend_prc = h.NumVend_vdh).ToList

        ' The instalments are added in no fixed order.
        Parallel.ForEach(contasReceberHistorico, Sub(item)
                                                     ' Every instalment is marked ParcelaRecebida = Nao,
                                                     ' whatever the record holds. Numero takes the sale
                                                     ' number, and NumeroParcela and NumeroParcelaGeral
                                                     ' hold the instalment numbers. The remaining fields
                                                     ' are copied directly from the receivable row.
                                                     Dim parcela As New Parcela With {
                                                         .Empresa = item.Empresa_prc,
                                                         .Obra = item.Obra_Prc,
                                                         .Numero = item.NumVend_prc,
                                                         .NumeroParcela = item.NumParc_Prc,
                                                         .NumeroParcelaGeral = item.NumParcGer_Prc,
                                                         .ParcelaRecebida = Enumeradores.SimNao.Nao,
                                                         .OrigemParcela = item.Origem_Prc,
                                                         .NumeroDoGrupoDaParcela = item.GrupoParc_Prc,
                                                         .TotalParcelasDoGrupo = item.TotParcGrupo_prc,
                                                         .TipoParcela = item.Tipo_Prc,
                                                         .ValorPrincipal = item.Valor_Prc,
                                                         .ValorResiduo = item.ValorResiduo_Prc,
                                                         .DataVencimento = item.Data_Prc,
                                                         .DataPrimeiraParcelaGrupo = item.DtParc_Prc,
                                                         .DataProrrogacao = item.DataPror_Prc,
                                                         .Amortizacao = item.AmortParc_Prc,
                                                         .BeginEndPrice = item.BegEndParc_Prc,
                                                         .FrequenciaVencimento = item.ComoParc_Prc,
                                                         .DataInicioPrimeiroJuros = item.DtJurParc_Prc,
                                                         .TaxaPrimeiroJuros = item.JurosParc_Prc,
                                                         .DataInicioReajuste = item.DtIdxParc_Prc,
                                                         .IndiceReajuste = item.IdxReaj_Prc,
                                                         .GrupoPlanoIndexador = item.GrupoIdx_Prc,
                                                         .DiasCarenciaMultaJurosAtraso = item.CarenciaAtraso_prc,
                                                         .DiasCarenciaCorrecaoAtraso = item.CarenciaAtrasoCorrecao_prc,
                                                         .CobrarJurosProRata = item.CobrarJurosProRata_prc,
                                                         .CobrarJurosProRataPrimeiroMes = item.CobrarJurosProRataPrimeiroMes_prc,
                                                         .CapPrincipal = item.Cap_Prc,
                                                         .CapAcrescimo = item.CapAcrescimo_Prc,
                                                         .CapCorrecao = item.CapCorrecao_Prc,
                                                         .CapCorrecaoAtraso = item.CapCorrecaoAtr_Prc,
                                                         .CapDesconto = item.CapDesconto_Prc,
                                                         .CapDescontoAntecipacao = item.CapDescontoAntec_Prc,
                                                         .CapDescontoCondicional = item.CapDescontoCondicional_prc,
                                                         .CapDescontoCusta = item.CapDescontoCusta_prc,
                                                         .CapJuros = item.CapJuros_Prc,
                                                         .CapJurosAtraso = item.CapJurosAtr_Prc,
                                                         .CapMulta = item.CapMulta_Prc,
                                                         .CapRepasse = item.CapRepasse_Prc,
                                                         .CapTaxaBoleto = item.CapTaxaBol_prc,
                                                         .OrigemCusta = item.OrigemCusta_prc,
                                                         .CobrarMultaCusta = item.CobrarMulta_prc,
                                                         .CobrarJurosAtrasoCusta = item.CobrarJurosAtr_prc,
                                                         .CobrarTaxaAdministracaoCusta = item.CobrarTxAdm_prc,
                                                         .CobrarImpostoCusta = item.CobrarImposto_prc,
                                                         .CobrarCorrecaoCusta = item.CobrarCorrecao_prc,
                                                         .RepassarValorLocadorCusta = item.RepassarLocador_prc,
                                                         .PadraoCobranca = item.NumPcb_prc}

                                                     ' The second-interest date, the second-interest rate
                                                     ' and the insurance type are nullable columns. Each
                                                     ' is set only when the column has a value.
                                                     If Not item.IsColumnNull(item.ColumnNames.DataSegJuros_prc) Then
                                                         parcela.DataInicioSegundoJuros = item.DataSegJuros_prc
                                                     End If

                                                     If Not item.IsColumnNull(item.ColumnNames.PorcSegJuros_prc) Then
                                                         parcela.TaxaSegundoJuros = item.PorcSegJuros_prc
                                                     End If

                                                     If Not item.IsColumnNull(item.ColumnNames.TipoSeguro_prc) Then
                                                         ' The stored value is cast to the nullable
                                                         ' TipoDeSeguro enum, so the instalment carries the
                                                         ' raw number as an enum value.
                                                         parcela.TipoSeguro = CType(item.TipoSeguro_prc, Enumeradores.TipoDeSeguro?)
                                                     End If

                                                     ' A conditional discount belongs to an instalment
                                                     ' when four keys match: company, sale number,
                                                     ' instalment number and generator. Only the first
                                                     ' match is used.
                                                     Dim descontoCondicionalVinculado =
                                                         (From descontoCondicionalH As Talledex.UAU.Repositorio.DescontoCondicionalVinculadoHistInfo In configuracoesImportacaoVendaHistorico.DescontosCondicionaisVinculadosHistConsulta
                                                          Where
                                                              descontoCondicionalH.Empresa_dcvh = item.Empresa_prc AndAlso
                                                              descontoCondicionalH.NumVend_dcvh = item.NumVend_prc AndAlso
                                                              descontoCondicionalH.NumParc_dcvh = item.NumParc_Prc AndAlso
                                                              descontoCondicionalH.Gerador_dcvh = item.Gerador_prc
                                                         Select descontoCondicionalH).FirstOrDefault

                                                     ' When no discount is linked, an empty
                                                     ' DescontoCondicional is assigned instead of
                                                     ' Nothing. This way, DadosDescontoCondicional is
                                                     ' always set.
                                                     parcela.DadosDescontoCondicional = If(Not IsNothing(descontoCondicionalVinculado), New DescontoCondicional With {
                                                         .DataCadastro = descontoCondicionalVinculado.DataCad_dcvh,
                                                         .DiaLimite = descontoCondicionalVinculado.Dia_dcvh,
                                                         .ReferenciaDiaLimite = descontoCondicionalVinculado.ReferenciaDataLimite_dcvh,
                                                         .TipoDeValor = descontoCondicionalVinculado.TipoValor_dcvh,
                                                         .Usuario = descontoCondicionalVinculado.UsrCad_dcvh,
                                                         .Valor = descontoCondicionalVinculado.Valor_dcvh
                                                     }, New DescontoCondicional)


                                                     ' Tax discounts use the same four keys, but every
                                                     ' matching record is kept, not just the first.
                                                     Dim descontoImpostoVinculado =
                                                         (From imposto As Talledex.UAU.Repositorio.VendaDescontoImpostoHistInfo In configuracoesImportacaoVendaHistorico.DescontosImpostosHistConsulta
                                                          Where
                                                              imposto.Empresa_vih = item.Empresa_prc AndAlso
                                                              imposto.NumVend_vdh = item.NumVend_prc AndAlso
                                                              imposto.NumParc_vdh = item.NumParc_Prc AndAlso
                                                              imposto.Gerado_vdh = item.Gerador_prc
                                                         Select imposto).ToList

                                                     ' A new list is created for each instalment, so
                                                     ' discounts never leak from one instalment into
                                                     ' another.
                                                     parcela.DescontosDeImposto = New List(Of DescontoDeImposto)
                                                     ' This nested loop runs inside one thread of the
                                                     ' outer loop, and it must finish before the
                                                     ' instalment is added to venda.Parcelas. Example: an
                                                     ' instalment with discounts for item numbers 1, 1
                                                     ' and 3, on a sale whose items are numbered 1 and 2,
                                                     ' ends with two discounts tied to item 1, and the
                                                     ' one for item 3 is dropped.
                                                     Parallel.ForEach(descontoImpostoVinculado, Sub(desconto)
                                                                                                    ' Each tax discount is tied to the sale item with
                                                                                                    ' the same item number. This needs venda.Itens to be
                                                                                                    ' filled before this method runs. If it is empty,
                                                                                                    ' every tax discount is skipped.
                                                                                                    Dim allItens = venda.Itens.Where(Function(i) i.NumeroItem = desconto.NumItem_vdh).ToList
                                                                                                    ' A discount whose item number matches no item is
                                                                                                    ' dropped. When several items share the number, the
                                                                                                    ' first one is used.
                                                                                                    If allItens?.FirstOrDefault IsNot Nothing Then
                                                                                                        ' Each instalment has its own DescontosDeImposto
                                                                                                        ' list, so this lock only makes the nested threads
                                                                                                        ' of the same instalment wait for each other, not
                                                                                                        ' the threads working on other instalments.
                                                                                                        SyncLock parcela.DescontosDeImposto
                                                                                                        parcela.DescontosDeImposto.Add(New DescontoDeImposto With {
                                                                                                              .Item = allItens.FirstOrDefault,
                                                                                                              .ValorDescontoDoImposto = desconto.ValDesc_vdh,
                                                                                                              .ValorPrincipal = desconto.ValPrinc_vdh
                                                                                                          })
                                                                                                        End SyncLock
                                                                                                    End If
                                                                                                End Sub)

                                                     ' The nested Parallel.ForEach has returned by this
                                                     ' point, so the instalment is added with all of its
                                                     ' tax discounts already attached.
                                                     SyncLock venda.Parcelas
                                                     ' The lock on venda.Parcelas serialises the adds
                                                     ' from the outer loop's threads. List order follows
                                                     ' which instalment finishes first, so NumeroParcela
                                                     ' and NumeroParcelaGeral, not list position, give
                                                     ' the sequence.
                                                     venda.Parcelas.Add(parcela)
                                                     End SyncLock
                                                 End Sub)

    End Sub

#End Region

End Class
End Namespace
