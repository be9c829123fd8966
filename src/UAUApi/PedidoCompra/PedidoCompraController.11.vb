' Exposes the purchase-order Web API: lookup endpoints that page through categories, fiscal
' services, maintenances, budgets, supplies, contracts, depreciations and caps, plus write
' endpoints that create orders and update item links. Nearly every endpoint builds its own
' integration object, passes the request fields straight through, returns the result with Ok, and
' turns any exception into ResponseHandler.ServerError, so no state is shared between calls. Order
' creation runs GerarPedidoDeCompra first, then GravaPedidoDeCompra for each item, which
' validates, builds a service or material save request, checks the pending balance and finally
' calls GravaPedido.
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Constantes.PedidoCompra
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra.DTOs
Imports UAUApi.Models.PedidoCompra
Imports UAUApi.WebApiModels
Namespace PedidoCompra
Partial Public Class PedidoCompraController
    Inherits ApiController

    ''' <summary>
    ''' SearchText, Page and PageSize go through unchanged; paging is left to the integration. A
    ''' null request fails on the first property read inside the Try, so it is answered by
    ''' ServerError rather than escaping.
    ''' </summary>
    <Route("RetornaCategoriasDeInsumo")>
    Public Function RetornaCategoriasDeInsumo(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim categorias = comp.RetornaCategoriasDeInsumo(request.SearchText, request.Page, request.PageSize)
            Return Ok(categorias)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaServicoFiscais")>
    Public Function RetornaServicoFiscais(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim serv = comp.RetornaServicoFiscais(request.SearchText, request.Page, request.PageSize)
            Return Ok(serv)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Unlike the plain paged lookups, this one is also scoped to a company (Empresa) and project
    ''' (Obra).
    ''' </summary>
    <Route("RetornaManutencoes")>
    Public Function RetornaManutencoes(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoEmpObraRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim manutencoes = comp.RetornaManutencoes(request.SearchText, request.Page, request.PageSize, request.Empresa, request.Obra)
            Return Ok(manutencoes)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaOrcamentos")>
    Public Function RetornaOrcamentos(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoEmpObraRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim orcamentos = comp.RetornaOrcamentos(request.SearchText, request.Page, request.PageSize, request.Empresa, request.Obra)
            Return Ok(orcamentos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds Categoria and Unidade filters to the company/project scope used by the other supply
    ''' lookups.
    ''' </summary>
    <Route("RetornaInsumosDoTipoGeral")>
    Public Function RetornaInsumosDoTipoGeral(ByVal request As UAUApi.Models.PedidoCompra.RetornaInsumosDoTipoGeralRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim insumos = comp.RetornaInsumosDoTipoGeral(request.SearchText, request.Page, request.PageSize, request.Categoria, request.Unidade, request.Empresa, request.Obra)
            Return Ok(insumos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Takes no Empresa or Obra, so this supply search is not scoped to a company or project.
    ''' </summary>
    <Route("RetornaInsumosDoTipoPatrimonio")>
    Public Function RetornaInsumosDoTipoPatrimonio(ByVal request As UAUApi.Models.PedidoCompra.RetornaInsumosDoTipoPatrimonioRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim insumos = comp.RetornaInsumosDoTipoPatrimonio(request.SearchText, request.Page, request.PageSize, request.Categoria, request.Unidade)
            Return Ok(insumos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Differs from the general-type lookup only by also passing MesPl.
    ''' </summary>
    <Route("RetornaInsumosDoTipoPlanejado")>
    Public Function RetornaInsumosDoTipoPlanejado(ByVal request As UAUApi.Models.PedidoCompra.RetornaInsumosDoTipoPlanejadoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim insumos = comp.RetornaInsumosDoTipoPlanejado(request.SearchText, request.Page, request.PageSize, request.Categoria, request.Unidade, request.Empresa, request.Obra, request.MesPl)
            Return Ok(insumos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds the Manutencao and Patrimonio codes to the category, unit, company and project filters.
    ''' </summary>
    <Route("RetornaInsumosDoTipoManutPatrimonio")>
    Public Function RetornaInsumosDoTipoManutPatrimonio(ByVal request As UAUApi.Models.PedidoCompra.RetornaInsumosDoTipoManutPatrimonioRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim insumos = comp.RetornaInsumosDoTipoManutPatrimonio(request.SearchText, request.Page, request.PageSize, request.Categoria, request.Unidade, request.Empresa, request.Obra, request.Manutencao, request.Patrimonio)
            Return Ok(insumos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Despite the route name, this calls RetornaServicoPedidoCompra. Its twelve arguments are
    ''' positional, so their order here must match the integration signature exactly.
    ''' </summary>
    <Route("RetornaInsumosDoTipoServico")>
    Public Function RetornaInsumosDoTipoServico(ByVal request As UAUApi.Models.PedidoCompra.RetornaInsumosDoTipoServicoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim insumos = comp.RetornaServicoPedidoCompra(request.SearchText, request.Page, request.PageSize, request.DescricaoServico, request.Unidade, request.ServicoFiscal, request.CodigoCap, request.Empresa, request.Obra, request.Orcamento, request.Categoria, request.OrigemServico)
            Return Ok(insumos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaContratos")>
    Public Function RetornaContratos(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoEmpObraRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim contratos = comp.RetornaContratos(request.SearchText, request.Page, request.PageSize, request.Empresa, request.Obra)
            Return Ok(contratos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaDepreciacoes")>
    Public Function RetornaDepreciacoes(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim dep = comp.RetornaDepreciacoes(request.SearchText, request.Page, request.PageSize)
            Return Ok(dep)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaCaps")>
    Public Function RetornaCaps(ByVal request As UAUApi.Models.PedidoCompra.FiltroPaginadoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim caps = comp.RetornaCaps(request.SearchText, request.Page, request.PageSize)
            Return Ok(caps)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")

        End Try
    End Function

    ''' <summary>
    ''' Not paged; returns whatever structure the integration builds for the given company, project,
    ''' supply and MesPl.
    ''' </summary>
    <Route("RetornaVinculoItemPedidoCompra")>
    Public Function RetornaVinculoItemPedidoCompra(ByVal request As UAUApi.Models.PedidoCompra.RetornaVinculoItemRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim dataSet = comp.RetornaVinculoItemPedidoCompra(request.Empresa, request.Obra, request.Insumo, request.MesPl)
            Return Ok(dataSet)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")

        End Try

    End Function

    ''' <summary>
    ''' Unlike the other lists, the response wraps the rows with paging metadata: Page echoed from
    ''' the request, a computed totalPage and the rows as lista.
    ''' </summary>
    <Route("RetornaSIsPendentesPedidoCompra")>
    Public Function RetornaSIsPendentesPedidoCompra(ByVal request As UAUApi.Models.PedidoCompra.RetornaSIsPendentesRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            Dim resultado = comp.RetornaSIsPendentesPedidoCompra(request.Empresa, request.Obra, request.Tipo, request.MesPl, request.TextoPesquisa, request.comQuantidade, request.Page, request.PageSize)
            ' With no rows the page count stays 1, so an empty result still reports one page.
            Dim totalPages = 1
            If resultado.Count > 0 Then
                ' TotalPage on the first row is treated as the total row count and divided by
                ' PageSize. For example, 45 rows with a PageSize of 20 gives 2.25, which rounds up
                ' to 3.
                totalPages = Math.Ceiling(resultado.First.TotalPage / request.PageSize)
            End If
            Return Ok(New With {.Page = request.Page, .totalPage = totalPages, .lista = resultado})
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")

        End Try

    End Function

    ''' <summary>
    ''' Creates one purchase order per item and answers with one ResultadoExecucao per item, in item
    ''' order. Each item yields exactly one entry: the save result, an early validation failure, or
    ''' a failure built from the exception.
    ''' </summary>
    <Route("GerarPedidoDeCompra")>
    Public Function GerarPedidoDeCompra(ByVal request As UAUApi.Models.PedidoCompra.GerarPedidosCompraRequest) As IHttpActionResult
        Try
            Dim resultados = New List(Of ResultadoExecucao)
            ' The request is replaced by the value returned from the lead-time check, so the loop
            ' runs over the items that check returns. If the check throws, the whole call ends in
            ' ServerError.
            request = ValidarLeadTimePedidosEmergencias(request)
            For Each item In request.Items
                ' The per-item Try keeps one failing order from stopping the rest; only the
                ' exception message is kept in the result.
                Try
                    ' TipoPedido 7 is sent to GravaPedidoDeCompra as 0, and every other value
                    ' passes through. IIf returns Object, which is converted implicitly to
                    ' tipoPed.
                    resultados.Add(GravaPedidoDeCompra(item.GetBaseData(), IIf(item.TipoPedido = 7, 0, item.TipoPedido)))
                Catch ex As Exception
                    resultados.Add(New ResultadoExecucao With {.Sucesso = False, .Mensagem = ex.Message})
                End Try

            Next
            Return Ok(resultados)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("AtualizarVinculoItemPedido")>
    Public Function AtualizarVinculoItemPedido(ByVal request As UAUApi.Models.PedidoCompra.AtualizarVinculoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            ' Each API insumo is copied field by field into an InsumoMesDTO. A field added to
            ' either type is not carried over unless it is also added here. A null Insumos makes
            ' Select throw, which is answered by ServerError.
            Dim resultado = comp.GravarNovoVinculoPedido(request.Empresa, request.Obra, request.Pedido, request.ItemPedido, request.TipoPedido, request.CodigoItem, request.Insumos.Select(Function(x) New Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs.InsumoMesDTO() With {.CategoriaInsumo = x.CategoriaInsumo, .CodigoInsumoVinculado = x.CodigoInsumoVinculado, .Contrato = x.Contrato, .Descricao = x.Descricao, .DescricaoCategoria = x.DescricaoCategoria, .DescricaoProduto = x.DescricaoProduto, .DescricaoServico = x.DescricaoServico, .DescrInsumoVinculado = x.DescrInsumoVinculado, .Insumo = x.Insumo, .Item = x.Item, .MesReferencia = x.MesReferencia, .NumeroItemContrato = x.NumeroItemContrato, .Preco = x.Preco, .Produto = x.Produto, .Quantidade = x.Quantidade, .Servico = x.Servico, .Tipo = x.Tipo, .Total = x.Total, .Unidade = x.Unidade}).ToList(), request.Usuario)
            Return Ok(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    <Route("ValidarLeadTimeItemPedido")>
    Public Function ValidarLeadTimeItemPedido(ByVal request As UAUApi.Models.PedidoCompra.ValidaLeadTimeRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            ' Validates DataEntrega against the lead time for the given company, project and order
            ' type; the integration's answer is returned as is.
            Dim resultado = comp.ValidarDataLeadTime(request.Empresa, request.Obra, request.DataEntrega, request.TipoPedido)
            Return Ok(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaPrecoMinimoInsumo")>
    Public Function RetornaPrecoMinimoInsumo(ByVal request As UAUApi.Models.PedidoCompra.PrecoInsumoRequest) As IHttpActionResult
        Try
            Dim comp As New PedidoCompraIntegration
            ' The minimum price is looked up per company, project, supply and MesReferencia.
            Dim resultado = comp.RetornaPrecoMinimoInsumo(request.Empresa, request.Obra, request.Insumo, request.MesReferencia)
            Return Ok(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    <Route("ValidarCategoriaInsumoPlanejado")>
    Public Function ValidarCategoriaInsumoPlanejado(ByVal request As UAUApi.Models.PedidoCompra.ValidarCategoriaInsumoRequest) As IHttpActionResult
        Try
            ' Uses the shared CommonsIntegration instead of PedidoCompraIntegration.
            Dim comp As New Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
            Dim resultado = comp.ValidarCategoriaInsumo(request.Empresa, request.Obra, request.Categoria, request.Insumo, request.InsumoPlanejado)
            Return Ok(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("RetornaUnidadesDoInsumo")>
    Public Function RetornaUnidadesDoInsumo(request As RetornaUnidadesDoInsumoRequest) As IHttpActionResult
        Try
            Dim PC As New PedidoCompraIntegration
            ' Only the supply code is needed here; there is no paging or company scope.
            Dim unidades = PC.RetornaUnidadesDoInsumo(request.codInsumo)
            Return Ok(unidades)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")

        End Try
    End Function

    ''' <summary>
    ''' dados is Object and is read late-bound (dados.dadosPedido...), so a missing member fails
    ''' only at run time. Exceptions reach the caller, and GerarPedidoDeCompra records them as a
    ''' failed item. The steps run in a fixed order: validate, build the request, check the balance,
    ''' then save.
    ''' </summary>
    Public Function GravaPedidoDeCompra(ByVal dados As Object, ByVal tipo As tipoPed) As ResultadoExecucao
        Try
            Dim requestGravarPedido As New GravarPedidoDeCompraRequest
            Dim resultadoExecucao As New ResultadoExecucao
            ' The validation result object is kept and reused as the final result, so any Mensagem
            ' it already holds is added to on failure.
            resultadoExecucao = ValidarPedidosDeCompra(dados, tipo)
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao

            ' Types 2, 11, 12 and 13 take the service path, and any other type takes the material
            ' path. CByte throws if the type value falls outside 0 to 255.
            If (New Byte() {2, 11, 12, 13}).Contains(CByte(tipo)) Then
                requestGravarPedido = MontarRequestGravarPedidoServico(dados, tipo, True)
            Else
                ' For emergency orders the lead-time days are fetched but the returned value is
                ' not used. The call's only visible effect here is that an exception from it stops
                ' the save.
                If tipo = tipoPed.emergencial Then _
                  Call (New Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra.PedidoCompraIntegration).RetornaDiasLeadTimePedido(dados.dadosPedido.codigoEmpresa, dados.dadosPedido.codigoObra, tipo)

                requestGravarPedido = MontarRequestGravarPedidoMaterial(dados, tipo, True)

                ' Every material order except contratoMat must pass the pending-balance check on
                ' the built request before it is saved.
                If Not tipo = tipoPed.contratoMat Then
                    resultadoExecucao = ValidarSaldoPendenteVinculoItemPedido(requestGravarPedido)
                    If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
                End If
            End If

            ' GravaPedido returns a list of strings. Element 1 equal to "0" means success, and
            ' element 0 then becomes CampoValidado. The list therefore needs at least two entries,
            ' or the indexing throws.
            Dim resultado = GravaPedido(requestGravarPedido)
            resultadoExecucao.Sucesso = resultado(1).Equals("0")
            If resultadoExecucao.Sucesso Then
                resultadoExecucao.CampoValidado = resultado(0)
            Else
                ' On failure every returned string is appended to Mensagem, one per line. For a
                ' result of {"", "1", "error"}, Mensagem gains three lines after any text it
                ' already held.
                resultado.ForEach(Sub(x)
                                      resultadoExecucao.Mensagem &= x & Environment.NewLine
                                  End Sub)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            ' Rethrowing leaves error reporting to the caller: GerarPedidoDeCompra turns it into a
            ' per-item failure entry.
            Throw ex
        End Try

    End Function

End Class

End Namespace
