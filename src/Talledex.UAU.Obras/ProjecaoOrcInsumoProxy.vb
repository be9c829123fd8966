' Implements IProjecaoOrcamentoProxy by handing each call to ProjecaoOrcamento or GerOrcamento and
' translating between the interface DTOs and those classes' own types. SimularProjecao turns the
' incoming discount DTOs into InsumoOrcDesc objects, runs the insumo simulation, and maps each
' result row to an ISimulacaoProjecaoOrcDTO. RetornarCronogramaComprasOrc computes the purchase
' schedule and maps each row to an ICronogramaComprasDTO. VerificarOrcamentoAprovado forwards its
' arguments to GerOrcamento unchanged. No state is kept between calls: each method builds its own
' working objects, and DTO instances come from FabricaServicos.CriarInstanciaObjeto.
Imports Talledex.UAU.Obras.Utils
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto.Aprovacao
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Dal.Interfaces.Dto.Maodeobra
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto.ProjetoExecutivo.AvancoDisciplina
Imports Talledex.UAU.Dal.Interfaces.AcompanhamentoObra
Imports Talledex.UAU.Dal.Interfaces.Dto.AcompanhamentoObra
Imports Talledex.UAU.Dal.Interfaces.Dto.AvancoFisico
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.Dal.Interfaces.Dto.ProjecaoOrcamento
Imports Talledex.UAU.Dal.Interfaces.Dto.OrcObra

Public Class ProjecaoOrcInsumoProxy
    Implements Talledex.UAU.TeldeLin.HCM.Proxy.IProjecaoOrcamentoProxy

#Region "Projecao Insumo"

    ''' <summary>
    ''' The arguments after descontos are passed to SimularProjecaoInsumo in the same order.
    ''' descontos must not be Nothing, because Select is called on it directly; an empty list simply
    ''' produces an empty ListaDesconto.
    ''' </summary>
    Public Function SimularProjecao(empresa As Short, obra As String, orcamento As Integer, insumo As String, inicio As Byte, fim As Byte, coeficiente As Double, qtdePlanejada As Double, mes As Date, compraDias As Byte, entregaDias As Byte, utilizacaoDias As Byte, numeroCompras As Byte, FreqCompra As String, TipoPgtoSobre As Byte, preco As Double, NumeroPgto As Short, comoPagar As String, grupo As Byte, prodEquipe As Double, descontos As List(Of IInsumoDescontoOrcaDTO)) As List(Of ISimulacaoProjecaoOrcDTO) Implements Talledex.UAU.TeldeLin.HCM.Proxy.IProjecaoOrcamentoProxy.SimularProjecao
        ' The object initializer assigns ListaDesconto before SimularProjecaoInsumo runs on that
        ' same instance, so the simulation sees the discounts. The ProjecaoOrcamento instance is
        ' not kept after the call.
        Dim lista = New Talledex.UAU.Obras.ProjecaoOrcamento With {.ListaDesconto = descontos.Select(Function(x)
                                                                                                            Dim desconto = FabricaServicos.CriarInstanciaObjeto(Of ProjecaoOrcamento.InsumoOrcDesc)()
                                                                                                            desconto.insumoDesc = x.InsumoDesconto
                                                                                                            desconto.Porcentual = x.PorcDesc
                                                                                                            desconto.TVenc = x.TVencimento
                                                                                                            ' The DTO supplies only the discount insumo,
                                                                                                            ' percentage and TVencimento; the key fields come
                                                                                                            ' from this method's arguments. For example, with
                                                                                                            ' empresa 1 and obra "A01", each of three discounts
                                                                                                            ' gets Empresa 1 and Obra "A01", tying them to the
                                                                                                            ' simulated insumo.
                                                                                                            desconto.Empresa = empresa
                                                                                                            desconto.Obra = obra
                                                                                                            desconto.orcamento = orcamento
                                                                                                            desconto.insumoOrc = insumo
                                                                                                            Return desconto
                                                                                                        End Function).ToList}.SimularProjecaoInsumo(empresa, obra, orcamento, insumo, inicio, fim, coeficiente, qtdePlanejada, mes, compraDias, entregaDias, utilizacaoDias, numeroCompras, FreqCompra, TipoPgtoSobre, preco, NumeroPgto, comoPagar, grupo, prodEquipe)
        ' Despite its name, lista holds the simulation result rows. Each row becomes one DTO in
        ' the same order, and only these six fields are carried over.
        Return lista.Select(Function(x)
                                Dim simulacao = FabricaServicos.CriarInstanciaObjeto(Of ISimulacaoProjecaoOrcDTO)()
                                simulacao.DataSolicitacao = x.dataSolicitacao
                                simulacao.DataPagamento = x.dataPagamento
                                simulacao.QtdeSolicitada = x.qtdeSolicitada
                                simulacao.Preco = x.preco
                                simulacao.Total = x.total
                                simulacao.TipoParcela = x.tipoParcela
                                Return simulacao
                            End Function).ToList()
    End Function

    Public Function VerificarOrcamentoAprovado(empresa As Integer, codObra As String, numOrcamento As Integer) As Boolean _
        Implements Talledex.UAU.TeldeLin.HCM.Proxy.IProjecaoOrcamentoProxy.VerificarOrcamentoAprovado
        ' A new GerOrcamento is created for every call, and its answer is returned unchanged.
        Dim dal = New GerOrcamento
        Return dal.VerificarOrcamentoAprovado(empresa, codObra, numOrcamento)
    End Function

    Public Function RetornarCronogramaComprasOrc(listaOrcamento As String, origem As Byte, dataInicio As Date, dataFim As Date) As List(Of ICronogramaComprasDTO) Implements Talledex.UAU.TeldeLin.HCM.Proxy.IProjecaoOrcamentoProxy.RetornarCronogramaComprasOrc
        Dim listaProj = New ProjecaoOrcamento
        ' listaOrcamento, origem and the date range are passed through unchanged; any parsing or
        ' filtering happens inside CalcularCronogramaCompras.
        Dim lista As List(Of ProjecaoOrcamento.SimulacaoComprasPgto) = listaProj.CalcularCronogramaCompras(listaOrcamento, origem, dataInicio, dataFim)
        Return lista.Select(Function(x)
                                Dim cronograma = FabricaServicos.CriarInstanciaObjeto(Of ICronogramaComprasDTO)()
                                ' Dates, quantity, price, total, Tipo, TipoPagamento and Controle
                                ' are unwrapped through .Value. A row lacking any of them
                                ' therefore fails the whole call instead of producing an empty DTO
                                ' field. The remaining members are copied as they are.
                                cronograma.DataOrdemCompra = x.dataOrdemCompra.Value
                                cronograma.DataAplicacao = x.dataAplicacao.Value
                                cronograma.DataEntrega = x.dataEntrega.Value
                                cronograma.DataPagamento = x.dataPagamento.Value
                                cronograma.DataPedido = x.dataPedido.Value
                                cronograma.Quantidade = x.qtdeSolicitada.Value
                                cronograma.Preco = x.preco.Value
                                cronograma.Total = x.total.Value
                                cronograma.Empresa = x.Empresa
                                cronograma.DescricaoEmpresa = x.DescEmpresa
                                cronograma.Obra = x.Obra
                                cronograma.DescricaoObra = x.DescObra
                                cronograma.Orcamento = x.orcamento
                                cronograma.DescricaoOrcamento = x.DescOrcamento
                                cronograma.Mes = x.Mes
                                cronograma.Insumo = x.insumo
                                cronograma.DescricaoInsumo = x.DescInsumo
                                cronograma.Contrato = x.Contrato
                                cronograma.DescricaoContrato = x.DescContrato
                                cronograma.Produto = x.Produto
                                cronograma.DescricaoProduto = x.DescProduto
                                cronograma.Item = x.Item
                                cronograma.DescricaoItem = x.DescricaoItem
                                ' Several DTO names differ from the source names: Servico takes
                                ' CodServico and UnidadeIns takes Unidade.
                                cronograma.Servico = x.CodServico
                                cronograma.DescricaoServico = x.DescServico
                                cronograma.UnidadeIns = x.Unidade
                                ' Tipo receives the row's TipoPagamento, while the DTO's
                                ' TipoPagamento receives tipoParcela. Keep this pairing in mind
                                ' when changing either side.
                                cronograma.Tipo = x.TipoPagamento.Value
                                cronograma.TipoPagamento = x.tipoParcela.Value
                                cronograma.CategoriaInsumo = x.Categoria
                                cronograma.Controle = x.Controle.Value
                                ' Origem is copied from each row, not from the origem argument
                                ' passed to CalcularCronogramaCompras.
                                cronograma.Origem = x.Origem
                                Return cronograma
                            End Function).ToList()
    End Function

#End Region

End Class
