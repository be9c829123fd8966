' Converts a sales-import result from the business layer into the API's response model. The one
' method walks the source sales in order and builds a response sale for each. Scalar fields are
' copied in an object initializer. Optional nested objects are replaced by empty instances when
' the source has none. Most child collections are mapped in parallel into a ConcurrentBag and then
' sorted into a List, so their final order comes only from each sort key. Comments and the two
' status lists are copied in plain sequential passes.
Imports Talledex.UAU.Base
Imports System.Data.SqlClient
Imports Talledex.UAU.Webserver
Imports System.Net.Http
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http.Description
Imports Talledex.UAU.ObjetosDeNegocio.Vida
Imports Microsoft.AspNet.WebApi.Versioning

Namespace Venda
    Partial Public Class VendaController
        Inherits System.Web.Http.ApiController

#Region "Métodos de Transformação"

        ''' <summary>
        ''' Returns a new response object for the given import result, filling it one sale at a
        ''' time; nothing is written back to retornoVenda. The child collections of a single sale
        ''' are handled one after another. Parallelism exists only inside each collection, and each
        ''' collection is sorted before the next one starts.
        ''' </summary>
        Private Function PreencherRetornoVendaImportada(ByVal retornoVenda As Talledex.UAU.Vendas.Importacao.RetornoImportacaoVenda) As UAUApi.Models.Venda.RetornoImportacaoVenda
            ' The Try only wraps the body so the bare Throw at the end can rethrow; no exception
            ' is handled or translated here.
            Try
                ' Created before the loop and returned whole, so an exception part way through
                ' means the caller gets no partial result.
                Dim retorno As New UAUApi.Models.Venda.RetornoImportacaoVenda
                With retorno
                    ' When the source has no XML return, an empty RetornoImportacaoVendaXml is
                    ' assigned instead of Nothing, so callers always find an object there. Only
                    ' Mensagem and Status are carried over.
                    .retornoImportacaoVendaXml = If(retornoVenda.retornoImportacaoVendaXml IsNot Nothing, New UAUApi.Models.Venda.RetornoImportacaoVendaXml() With {.Mensagem = retornoVenda.retornoImportacaoVendaXml.Mensagem, .Status = retornoVenda.retornoImportacaoVendaXml.Status}, New UAUApi.Models.Venda.RetornoImportacaoVendaXml())
                    ' Starts empty, so a source with zero sales yields a response with an empty
                    ' list rather than Nothing. A source listaVenda of Nothing makes the For Each
                    ' below raise NullReferenceException.
                    .listaVenda = New List(Of UAUApi.Models.Venda.Venda)

                    ' A sequential loop, so the response sales keep the same order as
                    ' retornoVenda.listaVenda.
                    For Each novaVenda In retornoVenda.listaVenda
                        ' Every scalar sale field is assigned directly from the source sale, with
                        ' no conversion or defaulting. A new scalar on either model has to be
                        ' added to this list by hand.
                        Dim Venda = New UAUApi.Models.Venda.Venda With {
                                                                 .Empresa = novaVenda.Empresa,
                                                                 .Obra = novaVenda.Obra,
                                                                 .Numero = novaVenda.Numero,
                                                                 .ContratoDeMedicao = novaVenda.ContratoDeMedicao,
                                                                 .CodigoVendedor = novaVenda.CodigoVendedor,
                                                                 .CpfCnpjVendedor = novaVenda.CpfCnpjVendedor,
                                                                 .PercentualJurosAtraso = novaVenda.PercentualJurosAtraso,
                                                                 .Multa = novaVenda.Multa,
                                                                 .Desconto = novaVenda.Desconto,
                                                                 .Usuario = novaVenda.Usuario,
                                                                 .DataDaVenda = novaVenda.DataDaVenda,
                                                                 .StatusVenda = novaVenda.StatusVenda,
                                                                 .Acrescimo = novaVenda.Acrescimo,
                                                                 .ContinuarCobrandoJurosContratualAoAtrasarParcela = novaVenda.ContinuarCobrandoJurosContratualAoAtrasarParcela,
                                                                 .PossuiReajusteAnual = novaVenda.PossuiReajusteAnual,
                                                                 .GerarResiduo = novaVenda.GerarResiduo,
                                                                 .CarenciaAtraso = novaVenda.CarenciaAtraso,
                                                                 .QuantidadeMesesRetroagirCorrecao = novaVenda.QuantidadeMesesRetroagirCorrecao,
                                                                 .DataBaseResiduo = novaVenda.DataBaseResiduo,
                                                                 .PossuiCorrecaoPorAtraso = novaVenda.PossuiCorrecaoPorAtraso,
                                                                 .PossuiCorrecaoProRata = novaVenda.PossuiCorrecaoProRata,
                                                                 .DataCessaoDeDireito = novaVenda.DataCessaoDeDireito,
                                                                 .DataCancelamento = novaVenda.DataCancelamento,
                                                                 .CodigoDeDivulgacao = novaVenda.CodigoDeDivulgacao,
                                                                 .CodigoFinalidade = novaVenda.CodigoFinalidade,
                                                                 .CobrarTaxaDeBoleto = novaVenda.CobrarTaxaDeBoleto,
                                                                 .DataDeCadastro = novaVenda.DataDeCadastro,
                                                                 .ObraFiscal = novaVenda.ObraFiscal,
                                                                 .TipoDeVenda = novaVenda.TipoDeVenda,
                                                                 .DiaDoRepasse = novaVenda.DiaDoRepasse,
                                                                 .ValorProvisaoCurto = novaVenda.ValorProvisaoCurto,
                                                                 .ValorProvisaoLongo = novaVenda.ValorProvisaoLongo,
                                                                 .CapProvisaoCurto = novaVenda.CapProvisaoCurto,
                                                                 .CapProvisaoLongo = novaVenda.CapProvisaoLongo,
                                                                 .DiasCarenciaCorrecaoPorAtraso = novaVenda.DiasCarenciaCorrecaoPorAtraso,
                                                                 .AnteciparCorrecao = novaVenda.AnteciparCorrecao,
                                                                 .CobrarJurosPosChave = novaVenda.CobrarJurosPosChave,
                                                                 .DataInicioContrato = novaVenda.DataInicioContrato,
                                                                 .DataFimContrato = novaVenda.DataFimContrato,
                                                                 .TipoDeFianca = novaVenda.TipoDeFianca,
                                                                 .DadosDaFianca1 = novaVenda.DadosDaFianca1,
                                                                 .DadosDaFianca2 = novaVenda.DadosDaFianca2,
                                                                 .DadosDaFianca3 = novaVenda.DadosDaFianca3,
                                                                 .DataDaFianca = novaVenda.DataDaFianca,
                                                                 .ValorDaFianca = novaVenda.ValorDaFianca,
                                                                 .NomeSeguroIncendio = novaVenda.NomeSeguroIncendio,
                                                                 .ApoliceSeguroIncendio = novaVenda.ApoliceSeguroIncendio,
                                                                 .ValorSeguroIncendio = novaVenda.ValorSeguroIncendio,
                                                                 .DataVencimentoSeguroIncendio = novaVenda.DataVencimentoSeguroIncendio,
                                                                 .CobrarMultaFracionada = novaVenda.CobrarMultaFracionada,
                                                                 .AnteciparJurosLinear = novaVenda.AnteciparJurosLinear,
                                                                 .ValorDescontoImposto = novaVenda.ValorDescontoImposto,
                                                                 .PeriodoDeReajuste = novaVenda.PeriodoDeReajuste,
                                                                 .HistoricoLancamentoContabilVenda = novaVenda.HistoricoLancamentoContabilVenda,
                                                                 .HistoricoLancamentoContabilParcela = novaVenda.HistoricoLancamentoContabilParcela,
                                                                 .HistoricoLancamentoContabilJurosCorrecao = novaVenda.HistoricoLancamentoContabilJurosCorrecao,
                                                                 .ZerarCorrecaoNegativa = novaVenda.ZerarCorrecaoNegativa,
                                                                 .CobrarJurosPorAtrasoMensal = novaVenda.CobrarJurosPorAtrasoMensal,
                                                                 .CorrecaoCrescente = novaVenda.CorrecaoCrescente,
                                                                 .EnviarSpedPisCofins = novaVenda.EnviarSpedPisCofins,
                                                                 .ContratoCaixaEconomicaFederal = novaVenda.ContratoCaixaEconomicaFederal,
                                                                 .Atividade = novaVenda.Atividade,
                                                                 .ValorProvisaoCurtoBaixa = novaVenda.ValorProvisaoCurtoBaixa,
                                                                 .ValorProvisaoLongoBaixa = novaVenda.ValorProvisaoLongoBaixa,
                                                                 .ValorProvisaoCurtoCessao = novaVenda.ValorProvisaoCurtoCessao,
                                                                 .ValorProvisaoLongoCessao = novaVenda.ValorProvisaoLongoCessao,
                                                                 .CapProvisaoCurtoBaixa = novaVenda.CapProvisaoCurtoBaixa,
                                                                 .CapProvisaoLongoBaixa = novaVenda.CapProvisaoLongoBaixa,
                                                                 .HistoricoLancamentoBaixaProvisao = novaVenda.HistoricoLancamentoBaixaProvisao,
                                                                 .CobrarCorrecaoMaisProrataMesRecebimento = novaVenda.CobrarCorrecaoMaisProrataMesRecebimento,
                                                                 .CobrarJurosAnual = novaVenda.CobrarJurosAnual,
                                                                 .PeriodoCobrancaDeJuros = novaVenda.PeriodoCobrancaDeJuros,
                                                                 .ValorPrestacaoDeServicos = novaVenda.ValorPrestacaoDeServicos,
                                                                 .AnteciparCorrecaoProximoPeriodo = novaVenda.AnteciparCorrecaoProximoPeriodo,
                                                                 .CodigoUltimaManutencao = novaVenda.CodigoUltimaManutencao,
                                                                 .TributadoPeloRet = novaVenda.TributadoPeloRet,
                                                                 .TributacaoRET = novaVenda.TributacaoRET,
                                                                 .CodigoServico = novaVenda.CodigoServico
                                                             }
                        ' The nested objects and child lists are set after the initializer, on the
                        ' sale that was just built. This keeps the null fallbacks and the parallel
                        ' mappings out of the initializer expression.
                        With Venda
                            ' A missing linked sale becomes an empty VendaVinculada rather than
                            ' Nothing. Otherwise the five fields DataDeCadastro, Empresa, Numero,
                            ' Obra and UsuarioDeCadastro are copied.
                            .VendaVinculada = If(novaVenda.VendaVinculada IsNot Nothing, New UAUApi.Models.Venda.VendaVinculada() With {.DataDeCadastro = novaVenda.VendaVinculada.DataDeCadastro, .Empresa = novaVenda.VendaVinculada.Empresa, .Numero = novaVenda.VendaVinculada.Numero, .Obra = novaVenda.VendaVinculada.Obra, .UsuarioDeCadastro = novaVenda.VendaVinculada.UsuarioDeCadastro}, New UAUApi.Models.Venda.VendaVinculada())
                            ' Same fallback as VendaVinculada: no source rental data gives an
                            ' empty AluguelDeShopping. Otherwise its ten fields are copied into a
                            ' new instance.
                            .AluguelShopping = If(novaVenda.AluguelShopping IsNot Nothing, New UAUApi.Models.Venda.AluguelDeShopping() With {.Area = novaVenda.AluguelShopping.Area, .BaseAluguelPercentual = novaVenda.AluguelShopping.BaseAluguelPercentual, .CodigoAtividade = novaVenda.AluguelShopping.CodigoAtividade, .CodigoLocalizacao = novaVenda.AluguelShopping.CodigoLocalizacao, .Frente = novaVenda.AluguelShopping.Frente, .PercentualAluguel = novaVenda.AluguelShopping.PercentualAluguel, .Profundidade = novaVenda.AluguelShopping.Profundidade, .TipoDeContrato = novaVenda.AluguelShopping.TipoDeContrato, .TipoDeReceita = novaVenda.AluguelShopping.TipoDeReceita, .ValorBaseFPP = novaVenda.AluguelShopping.ValorBaseFPP}, New UAUApi.Models.Venda.AluguelDeShopping())

                            ' The bag is wrapped in an anonymous object so the lambda below can
                            ' capture it. A ConcurrentBag is used because the Parallel.ForEach
                            ' body may run on several threads at once, where List(Of T).Add is not
                            ' thread-safe. The bag does not keep insertion order.
                            Dim tParametro = New With {
                            .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.ParametrosDaVenda)
                            }

                            Parallel.ForEach(novaVenda.Parametros,
                                Sub(parametro)
                                    ' Each call of the lambda gets its own parametro, so the With
                                    ' block never crosses items. The only state shared between
                                    ' threads is tParametro.Lista.
                                    With parametro
                                        ' Each item is built in full before being added, so the
                                        ' bag never holds a half-filled ParametrosDaVenda. The
                                        ' nested ListaDeObrasDaVenda and EtapasObraVenda lists are
                                        ' projected with LINQ inside this same body.
                                        tParametro.Lista.Add(
                                        New UAUApi.Models.Venda.ParametrosDaVenda With {
                                            .Numero = .Numero,
                                            .CodigoDeTabPreco = .CodigoDeTabPreco,
                                            .CodigoMotivoDesconto = .CodigoMotivoDesconto,
                                            .DadosBoleto = .DadosBoleto,
                                            .DadosDaNota = .DadosDaNota,
                                            .DadosDaNotaDeServico = .DadosDaNotaDeServico,
                                            .DadosDaNotaFatura = .DadosDaNotaFatura,
                                            .DadosDoContratoDeLocacao = .DadosDoContratoDeLocacao,
                                            .DadosdoContratoDeVenda = .DadosdoContratoDeVenda,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .DescontoGeral = .DescontoGeral,
                                            .Empresa = .Empresa,
                                            .EstadoEmissorNfeEntradaOriginador = .EstadoEmissorNfeEntradaOriginador,
                                            .EstadoEmissorNfeSaidaOriginadora = .EstadoEmissorNfeSaidaOriginadora,
                                            .ListaDeObrasDaVenda = (From vo In .ListaDeObrasDaVenda
                                                                    Select New UAUApi.Models.Venda.VendaObra With {
                                                                        .EmpresaVenda = vo.EmpresaVenda,
                                                                        .EtapasObraVenda = (From e In vo.EtapasObraVenda
                                                                                                      Select New UAUApi.Models.Venda.VendaEtapasObraVenda With {
                                                                                                          .EtapaObra = e.EtapaObra,
                                                                                                          .ItemOrcamento = e.ItemOrcamento,
                                                                                                          .ObraVenda = e.ObraVenda
                                                                                                      }).ToList(),
                                                                        .ObraVenda = vo.ObraVenda
                                                                    }).ToList(),
                                           .NumeroNFEntradaOriginador = .NumeroNFEntradaOriginador,
                                           .NumeroNFSaidaOriginadora = .NumeroNFSaidaOriginadora,
                                           .ProdutorRural = .ProdutorRural,
                                           .SerieNFEntradaOriginador = .SerieNFEntradaOriginador,
                                           .SerieNFSaidaOriginadora = .SerieNFSaidaOriginadora,
                                           .SimulacaoDeParcelas = .SimulacaoDeParcelas,
                                           .UsuarioDeCadastro = .UsuarioDeCadastro,
                                           .ValorDeEstorno = .ValorDeEstorno
                                        })
                                    End With
                                End Sub)

                            ' The bag's contents end up in a fresh List because the model exposes
                            ' a List, not the concurrent collection.
                            .Parametros = New List(Of UAUApi.Models.Venda.ParametrosDaVenda)
                            ' Because the bag's enumeration order depends on thread timing,
                            ' sorting by Numero is what makes the output repeatable. For example,
                            ' parameters numbered 3, 1 and 2, added in any order, come out as 1,
                            ' 2, 3. Entries with equal Numero can swap places between calls.
                            .Parametros.AddRange((From Ats In tParametro.Lista Order By Ats.Numero).ToList())

                            ' Same bag-then-sort pattern as the parameters, here for the sale's
                            ' clients.
                            Dim tCliente = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.ClienteDaVenda)
                            }

                            ' Clients are mapped concurrently. A Nothing Clientes collection
                            ' raises ArgumentNullException before any client is processed.
                            Parallel.ForEach(novaVenda.Clientes,
                                Sub(clientes)
                                    ' Each call handles one client. The only thing written from
                                    ' here is the shared bag.
                                    With clientes
                                        ' Ten client fields are set on the new ClienteDaVenda. The
                                        ' percentage and retention values are set directly, not
                                        ' recalculated.
                                        tCliente.Lista.Add(
                                        New UAUApi.Models.Venda.ClienteDaVenda With {
                                            .CodigoCliente = .CodigoCliente,
                                            .CodigoGrupoDeCliente = .CodigoGrupoDeCliente,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .ImovelDeGaveta = .ImovelDeGaveta,
                                            .MatriculaPatrimonial = .MatriculaPatrimonial,
                                            .PercentualDaVenda = .PercentualDaVenda,
                                            .Sigla = .Sigla,
                                            .UsuarioDeCadastro = .UsuarioDeCadastro,
                                            .VendaVenda = .VendaVenda,
                                            .ValorSofridoDeRetencaoDeFolha = .ValorSofridoDeRetencaoDeFolha
                                        })
                                    End With
                                End Sub)

                            ' A new list replaces whatever the model held, so clients are never
                            ' appended to an earlier list.
                            .Clientes = New List(Of UAUApi.Models.Venda.ClienteDaVenda)
                            ' Ordering by CodigoCliente fixes the otherwise timing-dependent
                            ' order. Clients 20, 5 and 12 always come out as 5, 12, 20. Two
                            ' clients with the same code may appear in either order.
                            .Clientes.AddRange((From Ats In tCliente.Lista Order By Ats.CodigoCliente).ToList())

                            ' Bag for the sale's items, filled concurrently below and sorted
                            ' afterwards.
                            Dim tItens = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.ItemDaVenda)
                            }

                            Parallel.ForEach(novaVenda.Itens,
                                Sub(itens)
                                    ' Each call handles one item, independent of the others.
                                    With itens
                                        ' Builds the ItemDaVenda with its area, fraction, quantity
                                        ' and value fields. None of the totals are computed here.
                                        tItens.Lista.Add(
                                        New UAUApi.Models.Venda.ItemDaVenda With {
                                            .Area = .Area,
                                            .ConsiderarReajuste = .ConsiderarReajuste,
                                            .DadosDoItem = .DadosDoItem,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .Empresa = .Empresa,
                                            .EmpresaObra = .EmpresaObra,
                                            .EmpresaVenda = .EmpresaVenda,
                                            .Fracao = .Fracao,
                                            .ItemOrcamento = .ItemOrcamento,
                                            .Obra = .Obra,
                                            .ObraVenda = .ObraVenda,
                                            .Quantidade = .Quantidade,
                                            .UsuarioDeCadastro = .UsuarioDeCadastro,
                                            .Valor = .Valor,
                                            .ValorDeTabela = .ValorDeTabela,
                                            .ValorLiquido = .ValorLiquido,
                                            .ValorTotal = .ValorTotal,
                                            .NumeroItem = .NumeroItem,
                                            .OrigemDoContrato = .OrigemDoContrato
                                        })
                                    End With
                                End Sub)

                            ' A fresh list for the sorted items.
                            .Itens = New List(Of UAUApi.Models.Venda.ItemDaVenda)
                            ' Sorted by NumeroItem. For example, items 2, 1 and 3 become 1, 2, 3
                            ' regardless of which thread finished first.
                            .Itens.AddRange((From Ats In tItens.Lista Order By Ats.NumeroItem).ToList())

                            ' Bag for the installments of the sale.
                            Dim tParcela = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.Parcela)
                            }

                            ' Installments are mapped in parallel. If the body throws for one
                            ' installment, the others may already have run, but the sale is never
                            ' added to the response because the exception leaves the method.
                            Parallel.ForEach(novaVenda.Parcelas,
                                Sub(parcela)
                                    ' Each call handles one installment.
                                    With parcela
                                        ' ValorOriginal is the one entry here whose name differs
                                        ' from its right-hand side; it is assigned from
                                        ' .ValorDeFace. All other entries pair identical names.
                                        tParcela.Lista.Add(
                                            New UAUApi.Models.Venda.Parcela With {
                                            .ChaveParceiro = .ChaveParceiro,
                                            .CpfCnpjFiador = .CpfCnpjFiador,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .DataDeEmissaoBoleto = .DataDeEmissaoBoleto,
                                            .DataDeVencimento = .DataDeVencimento,
                                            .DataReal = .DataReal,
                                            .Empresa = .Empresa,
                                            .MensagemSPC = .MensagemSPC,
                                            .NoSPC = .NoSPC,
                                            .NossoNumero = .NossoNumero,
                                            .ObservacaoCertaAte = .ObservacaoCertaAte,
                                            .ObservacaoEntrega = .ObservacaoEntrega,
                                            .Obra = .Obra,
                                            .MotivoDesc = .MotivoDesc,
                                            .Banco = .Banco,
                                            .Agencia = .Agencia,
                                            .Conta = .Conta,
                                            .NumeroParcela = .NumeroParcela,
                                            .NumeroParcelaGeral = .NumeroParcelaGeral,
                                            .PercentualDaParcela = .PercentualDaParcela,
                                            .Saldo = .Saldo,
                                            .SituacaoParcela = .SituacaoParcela,
                                            .TipoParcela = .TipoParcela,
                                            .UsuarioDeCadastro = .UsuarioDeCadastro,
                                            .Valor = .Valor,
                                            .Venda = .Venda,
                                            .ValorOriginal = .ValorDeFace,
                                            .ValorDeCorrecao = .ValorDeCorrecao,
                                            .ValorDeJuros = .ValorDeJuros
                                         })
                                    End With
                                End Sub)

                            ' A fresh list for the sorted installments.
                            .Parcelas = New List(Of UAUApi.Models.Venda.Parcela)
                            ' A three-level sort: first by NumeroParcela, then by
                            ' NumeroParcelaGeral, then by TipoParcela among equal pairs. For
                            ' example, (NumeroParcela 2, NumeroParcelaGeral 1) sorts after (1, 3),
                            ' because the first key already differs.
                            .Parcelas.AddRange((From Ats In tParcela.Lista Order By Ats.NumeroParcela, Ats.NumeroParcelaGeral, Ats.TipoParcela).ToList())

                            ' Bag for the sale's taxes.
                            Dim tImpostos = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.ImpostoDaVenda)
                            }

                            ' Taxes are mapped in parallel like the other collections.
                            Parallel.ForEach(novaVenda.Impostos,
                                Sub(impostos)
                                    ' Each call handles one tax entry.
                                    With impostos
                                        ' Only Aliquota, Base and Codigo are set on each
                                        ' ImpostoDaVenda.
                                        tImpostos.Lista.Add(
                                            New UAUApi.Models.Venda.ImpostoDaVenda With {
                                            .Aliquota = .Aliquota,
                                            .Base = .Base,
                                            .Codigo = .Codigo
                                        })
                                    End With
                                End Sub)

                            ' A fresh list for the sorted taxes.
                            .Impostos = New List(Of UAUApi.Models.Venda.ImpostoDaVenda)
                            ' Sorted by Codigo. Taxes sharing a code can come out in a different
                            ' relative order on different calls.
                            .Impostos.AddRange((From Ats In tImpostos.Lista Order By Ats.Codigo).ToList())

                            ' Bag for the commission-control entries.
                            Dim tComissoes = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.ControleDeComissaoDaVenda)
                            }

                            ' Commissions are mapped in parallel. Their nested
                            ' DadosDaBaseDeComissao lists are built inside the same body.
                            Parallel.ForEach(novaVenda.Comissoes,
                                Sub(comissoes)
                                    ' Each call handles one commission entry.
                                    With comissoes
                                        ' The inner LINQ projection builds a separate
                                        ' DadosDaBaseDeComissao list for each commission, with
                                        ' four fields per entry. It runs sequentially within that
                                        ' one commission's body.
                                        tComissoes.Lista.Add(
                                            New UAUApi.Models.Venda.ControleDeComissaoDaVenda With {
                                            .BaseDesconto = .BaseDesconto,
                                            .BasePercentual = .BasePercentual,
                                            .CodigoAtividade = .CodigoAtividade,
                                            .CodigoCliente = .CodigoCliente,
                                            .CodigoClienteExterno = .CodigoClienteExterno,
                                            .CodigoTipoCorretagem = .CodigoTipoCorretagem,
                                            .DadosDaBaseDeComissao = (From x In .DadosDaBaseDeComissao
                                                               Select New UAUApi.Models.Venda.DadosDaBaseDeComissao With {
                                                                   .DescontoCorretagem = x.DescontoCorretagem,
                                                                   .RendaObraVenda = x.RendaObraVenda,
                                                                   .ValorCorretagem = x.ValorCorretagem,
                                                                   .ValorRenda = x.ValorRenda
                                                               }).ToList,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .FashionVendedor = .FashionVendedor,
                                            .NumeroComissao = .NumeroComissao,
                                            .ParcelaCorretagem = .ParcelaCorretagem,
                                            .Percentual = .Percentual,
                                            .RendaCorretor = .RendaCorretor,
                                            .UsuarioDeCadastro = .UsuarioDeCadastro,
                                            .ValorCorretagem = .ValorCorretagem,
                                            .ValorDesconto = .ValorDesconto,
                                            .ParametroDoProcessoDeVenda = .ParametroDoProcessoDeVenda,
                                            .Conjuge = .Conjuge
                                        })
                                    End With
                                End Sub)

                            ' A fresh list for the sorted commissions.
                            .Comissoes = New List(Of UAUApi.Models.Venda.ControleDeComissaoDaVenda)
                            ' Sorted by NumeroComissao. For example, commissions 4 and 2 come out
                            ' as 2, 4.
                            .Comissoes.AddRange((From Ats In tComissoes.Lista Order By Ats.NumeroComissao).ToList())

                            ' Bag for the sale's insurance entries.
                            Dim tSeguros = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.Seguro)
                            }

                            ' Insurance entries are mapped in parallel.
                            Parallel.ForEach(novaVenda.Seguros,
                                Sub(seguros)
                                    ' Each call handles one insurance entry.
                                    With seguros
                                        ' Copies the insurance, guarantor, employee and amount
                                        ' fields into a new Seguro.
                                        tSeguros.Lista.Add(
                                            New UAUApi.Models.Venda.Seguro With {
                                            .AliquotaSeguro = .AliquotaSeguro,
                                            .ApoliceSeguro = .ApoliceSeguro,
                                            .BaseCalculo = .BaseCalculo,
                                            .CarenciaSeguro = .CarenciaSeguro,
                                            .CodigoCliente = .CodigoCliente,
                                            .CodigoClienteExterno = .CodigoClienteExterno,
                                            .CodigoFiador = .CodigoFiador,
                                            .CodigoFiadorExterno = .CodigoFiadorExterno,
                                            .CodigoFuncionario = .CodigoFuncionario,
                                            .DadosDoSeguro = .DadosDoSeguro,
                                            .DataAtivacaoFianca = .DataAtivacaoFianca,
                                            .DataDeCadastro = .DataDeCadastro,
                                            .DataVencimentoApolice = .DataVencimentoApolice,
                                            .Empresa = .Empresa,
                                            .EmpresaFuncionario = .EmpresaFuncionario,
                                            .EmpresaSeguro = .EmpresaSeguro,
                                            .Indice = .Indice,
                                            .Multa = .Multa,
                                            .MultaPecuniaria = .MultaPecuniaria,
                                            .Obra = .Obra,
                                            .OnusSobre = .OnusSobre,
                                            .PercentualParaObraVenda = .PercentualParaObraVenda,
                                            .SeguroRobo = .SeguroRobo,
                                            .Seguradora = .Seguradora,
                                            .SoFundoDeGarantia = .SoFundoDeGarantia,
                                            .TemFundoDeGarantia = .TemFundoDeGarantia,
                                            .TipoDeSeguro = .TipoDeSeguro,
                                            .UsuarioDeCadastro = .UsuarioDeCadastro,
                                            .ValorSeguro = .ValorSeguro,
                                            .ValorParaObraVenda = .ValorParaObraVenda,
                                            .Venda = .Venda
                                        })
                                    End With
                                End Sub)

                            ' A fresh list for the sorted insurance entries.
                            .Seguros = New List(Of UAUApi.Models.Venda.Seguro)
                            ' Sorted by TipoDeSeguro only. Several entries of the same type keep
                            ' whatever order the bag produced, which can change between calls.
                            .Seguros.AddRange((From Ats In tSeguros.Lista Order By Ats.TipoDeSeguro).ToList())

                            ' Bag for the indexer plans.
                            Dim tPlanoIndexador = New With {
                                .Lista = New Collections.Concurrent.ConcurrentBag(Of UAUApi.Models.Venda.PlanoIndexadorDaVenda)
                            }

                            ' Plans are mapped in parallel.
                            Parallel.ForEach(novaVenda.PlanosIndexadores,
                                Sub(planos)
                                    ' Each call handles one plan.
                                    With planos
                                        ' Copies the plan's rate, index and adjustment-date fields
                                        ' as they are. No adjustment is recalculated.
                                        tPlanoIndexador.Lista.Add(
                                            New UAUApi.Models.Venda.PlanoIndexadorDaVenda With {
                                             .AliquotaAnualVigente = .AliquotaAnualVigente,
                                             .AliquotaMensalVigente = .AliquotaMensalVigente,
                                             .DataDeCadastro = .DataDeCadastro,
                                             .DataDoPrimeiroReajusteProgramado = .DataDoPrimeiroReajusteProgramado,
                                             .DataDoUltimoReajuste = .DataDoUltimoReajuste,
                                             .Empresa = .Empresa,
                                             .Grupo = .Grupo,
                                             .ImovelPossuiReajusteAnual = .ImovelPossuiReajusteAnual,
                                             .Indexador = .Indexador,
                                             .IndiceNaOData = .IndiceNaOData,
                                             .IndiceNaUltimaData = .IndiceNaUltimaData,
                                             .ParcelasPrevistasAteUltimoReajuste = .ParcelasPrevistasAteUltimoReajuste,
                                             .PercentualDeReajusteNoMes = .PercentualDeReajusteNoMes,
                                             .PeriodoDeReajusteParaCorrecao = .PeriodoDeReajusteParaCorrecao,
                                             .TempoParaUltimoReajuste = .TempoParaUltimoReajuste,
                                             .Venda = .Venda
                                            }
                                        )
                                    End With
                                End Sub)

                            ' A fresh list for the sorted plans.
                            .PlanosIndexadores = New List(Of UAUApi.Models.Venda.PlanoIndexadorDaVenda)
                            ' Sorted by Grupo. Plans in the same group have no fixed relative
                            ' order.
                            .PlanosIndexadores.AddRange((From Ats In tPlanoIndexador.Lista Order By Ats.Grupo).ToList())

                            ' The comments are mapped in a plain sequential Select, so the response
                            ' keeps the source order on every call.
                            .Comentarios = novaVenda.Comentarios.Select(
                                Function(coment) New UAUApi.Models.Venda.ComentarioDaVenda() With {
                                                                .Comentario = coment.Comentario,
                                                                .DataDeCadastro = coment.DataDeCadastro,
                                                                .Usuario = coment.Usuario,
                                                                .Venda = coment.Venda
                                        }).ToList()

                            ' A missing financing record becomes an empty VendasFinancImob.
                            ' Otherwise only DataAssinatura is carried over.
                            .FinanciamentoImobiliario = If(novaVenda.FinanciamentoImobiliario IsNot Nothing, New UAUApi.Models.Venda.VendasFinancImob() With {.DataAssinatura = novaVenda.FinanciamentoImobiliario.DataAssinatura}, New UAUApi.Models.Venda.VendasFinancImob())

                            ' A new list is filled element by element, so the response keeps the
                            ' source order. A source StatusCobranca of Nothing raises
                            ' NullReferenceException in the loop.
                            .StatusCobranca = New List(Of Integer)
                            ' Each value is added as it comes. Duplicates are kept and nothing is
                            ' sorted.
                            For Each statusCob In novaVenda.StatusCobranca
                                .StatusCobranca.Add(statusCob)
                            Next
                            ' Same sequential copy for the deed statuses, into a new list.
                            .StatusEscritura = New List(Of Integer)
                            ' Source order and duplicates are kept, as for StatusCobranca.
                            For Each statusEs In novaVenda.StatusEscritura
                                .StatusEscritura.Add(statusEs)
                            Next
                        End With
                        ' The sale is added only after all its nested data is in place. Any
                        ' exception above therefore leaves it out of the response entirely.
                        .listaVenda.Add(Venda)
                    Next
                End With
                ' Reached only if every sale was mapped without an exception.
                Return retorno
            Catch
                ' A bare Throw rethrows the original exception with its stack trace intact.
                ' Callers see, for example, the AggregateException from a failed Parallel.ForEach
                ' exactly as it was raised.
                Throw
            End Try
        End Function
#End Region

    End Class
End Namespace
