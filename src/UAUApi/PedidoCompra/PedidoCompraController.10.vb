' Serves the purchase-order endpoints of a Web API controller. Callers can list, count and inspect
' order items per company and site, see their approval links and approvers, approve orders in
' batches, load dashboard figures, edit an item and look up units. Every action except
' ContarPedidosAgrupados creates its own PedidoCompraIntegration, forwards the request fields to
' it and wraps the result in Ok. ContarPedidosAgrupados walks a recordset itself and builds the
' DTO list by hand. Every action catches any exception and returns ResponseHandler.ServerError,
' and no state is kept between calls.
Imports UAUApi.Models.PedidoCompra
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.COMP
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Usuarios
Imports UAUApi.Helpers
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs
Imports System.Web
Imports UAUApi.Models.Planejamento
Imports UAUApi.Models.AppServices
Imports Microsoft.VisualBasic.CompilerServices
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports UAUApi.Models.GerenciamentoObrasCorporativos
Imports Microsoft.AspNet.WebApi.Versioning
Imports System.Linq
Imports UAU.Interfaces.Infra
Imports UAU.Injector
Imports System.ServiceModel

Namespace PedidoCompra
Partial Public Class PedidoCompraController
    Inherits ApiController

    ''' <summary>
    ''' Despite its route name, this returns the matching item rows as a list of ItensPedidosDTO
    ''' rather than a number. The rows come from one of two queries, chosen by
    ''' tipoConsultaAprovacao.
    ''' </summary>
    <RouteAttribute("ContarPedidosAgrupados")>
    Function ContarPedidosAgrupados(request As ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest) As IHttpActionResult

        Try
            Dim gerItensPedido As New GerItensPedidos
            ' This empty recordset is always replaced by the result of one of the two queries
            ' below.
            Dim rsConsulta As New Talledex.UAU.DAL.UAUrecordset
            Dim gerLogUsoSistema As New GerLogUsoSistema
            Dim listaItensPedidos As New List(Of ItensPedidosDTO)
            Dim GerAprovacao As New Talledex.UAU.Comp.GerAprovacao

            ' Builds a single "Empresa|Obra" string with pairs joined by comma and space. For
            ' example, pairs (1, "A01") and (2, "B02") give "1|A01, 2|B02", and an empty list
            ' gives an empty string. A null empresa_obra makes Select throw, which ends in
            ' ServerError.
            Dim listaEmpresasObras = String.Join(", ", request.empresa_obra.Select(Function(x) $"{x.Empresa}|{x.Obra}").ToArray)
            ' Value 2 uses ConsultarPedidoCompraAprovadoPorUsuarioEmpresaObra, which receives no
            ' department or cargo. Any other value is passed on as-is to
            ' ConsultarTipoProcessoPedido, together with department and cargo.
            If (request.tipoConsultaAprovacao = 2) Then
                rsConsulta = gerItensPedido.ConsultarPedidoCompraAprovadoPorUsuarioEmpresaObra(request.usuario, listaEmpresasObras, request.NumeroPedido, request.numero_dias, request.TipoPedido)
            Else
                rsConsulta = GerAprovacao.ConsultarTipoProcessoPedido(request.usuario, listaEmpresasObras,
                                                                      request.departamento, request.cargo, request.tipoConsultaAprovacao,
                                                                      request.NumeroPedido, request.numero_dias, request.TipoPedido)
            End If

            ' A null or empty recordset skips the loop, so Ok returns an empty list and the usage
            ' log below is still written.
            If rsConsulta IsNot Nothing AndAlso rsConsulta.RecordCount > 0 Then
                ' Positions the cursor at the first row before the EOF loop, so no row is missed.
                rsConsulta.MoveFirst()
                While Not rsConsulta.EOF

                    ' The column is looked up by name first. A result set without it, or with a
                    ' DBNull or Nothing value, leaves Date.MinValue instead of throwing.
                    Dim DtInicioServItem As Date = DateTime.MinValue
                    If rsConsulta.Fields.Cast(Of Object).Any(Function(f) f.Name = "DtInicioServItem") Then
                        DtInicioServItem = If(rsConsulta.Fields("DtInicioServItem").Value IsNot Nothing AndAlso IsDBNull(rsConsulta.Fields("DtInicioServItem").Value) = False, Convert.ToDateTime(rsConsulta.Fields("DtInicioServItem").Value), Date.MinValue)
                    End If

                    ' Same optional-column handling as above. This value later fills
                    ' DtEntregaItem, not a field named DtPrevista.
                    Dim DtPrevista As Date = DateTime.MinValue
                    If rsConsulta.Fields.Cast(Of Object).Any(Function(f) f.Name = "DtPrevista") Then
                        DtPrevista = If(rsConsulta.Fields("DtPrevista").Value IsNot Nothing AndAlso IsDBNull(rsConsulta.Fields("DtPrevista").Value) = False, Convert.ToDateTime(rsConsulta.Fields("DtPrevista").Value), Date.MinValue)
                    End If

                    Dim objItem As ItensPedidosDTO = New ItensPedidosDTO() With {.CodItem = rsConsulta.Fields("CodItem").Value.ToString,
                                                                                 .DescItem = rsConsulta.Fields("DescItem").Value.ToString,
                                                                                 .QtdeItem = Convert.ToDouble(rsConsulta.Fields("QtdeItem").Value),
                                                                                 .PrecoItem = Convert.ToDouble(rsConsulta.Fields("PrecoItem").Value),
                                                                                 .EmpresaItem = Convert.ToInt32(rsConsulta.Fields("EmpresaItem").Value),
                                                                                 .DescEmpresa = rsConsulta.Fields("DescEmpresa").Value.ToString,
                                                                                 .ObraItem = rsConsulta.Fields("ObraItem").Value.ToString,
                                                                                 .DescObra = rsConsulta.Fields("DescObra").Value.ToString,
                                                                                 .ValrTotalItem = Convert.ToDouble(rsConsulta.Fields("ValrTotalItem").Value),
                                                                                 .NumItemPed = Convert.ToInt32(rsConsulta.Fields("NumItemPed").Value),
                                                                                 .Tipo_ped = Convert.ToInt32(rsConsulta.Fields("Tipo_ped").Value),
                                                                                 .DescTipoPed = rsConsulta.Fields("DescTipoPed").Value.ToString,
                                                                                 .Cod_ped = Convert.ToInt32(rsConsulta.Fields("Cod_ped").Value),
                                                                                 .DtEntregaItem = DtPrevista,
                                                                                 .DtInicioServItem = DtInicioServItem,
                                                                                 .PosicaoDoAprovador = Convert.ToInt32(rsConsulta.Fields("PosicaoDoAprovador").Value),
                                                                                 .DiasAprovacao = Convert.ToInt32(rsConsulta.Fields("DiasAprovacao").Value),
                                                                                 .DiasTotais = Convert.ToInt32(rsConsulta.Fields("DiasTotais").Value)}
                    listaItensPedidos.Add(objItem)
                    ' Advancing here is what ends the loop; without it, EOF would never become
                    ' true.
                    rsConsulta.MoveNext()

                End While
            End If
            ' The usage log is written only after the list is fully built, because an exception
            ' jumps straight to the Catch.
            gerLogUsoSistema.InserirLogUsoMobile(request.usuario, NameOf(ContarPedidosAgrupados), "Lista de pedidos de compra")
            Return Me.Ok(listaItensPedidos)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Joins the pairs with "," and no space, unlike ContarPedidosAgrupados. Only the user and that
    ''' string are passed; department, cargo, approval type and filters are ignored.
    ''' </summary>
    <RouteAttribute("ContarPedidos")>
    Function ContarPedidos(request As ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest) As IHttpActionResult

        Try
            Dim listaEmpresasObras = String.Join(",", request.empresa_obra.Select(Function(x) $"{x.Empresa}|{x.Obra}").ToArray)

            Dim pedidoIntegration As New PedidoCompraIntegration

            Dim retorno = pedidoIntegration.ContarPedidos(request.usuario, listaEmpresasObras)

            Return Me.Ok(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    <RouteAttribute("RetornarItensPedidosPendentesEmpresaObra")>
    Function RetornarItensPedidosPendentesEmpresaObra(request As RetornarItensPedidosPendentesEmpresaObraRequest) As IHttpActionResult
        Try

            ' Both request.pedido and request.NumeroPedido are forwarded as separate arguments,
            ' along with department and cargo for the approval filter.
            Dim listaDTO = New PedidoCompraIntegration().RetornarItensPedidosPendentesEmpresaObra(request.Usuario, request.Empresa, request.Obra, request.Departamento, request.Cargo, request.pedido, request.TipoPedido, request.NumeroPedido)


            ' Projects each DTO into an anonymous object, so only the listed fields reach the
            ' response. NumItemPed is exposed as NumeroItem, and AprovacaoSeqUsuario is forced to
            ' an integer with CInt.
            Return Me.Ok(listaDTO.Select(Function(p) New With {p.Empresa, p.Obra, p.CodItem, p.UnidItem, p.DescItem, p.QtdeItem,
                                                      p.PrecoItem, p.DtInicioServItem, p.DtEntregaItem, p.ValrTotalItem, p.CodPedido, p.TipoPedido, p.DescTipoPed, .NumeroItem = p.NumItemPed, .AprovacaoSeqUsuario = CInt(p.AprovacaoSeqUsuario)}).ToList)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Retorna detalhes de um item do pedido de compra
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <RouteAttribute("RetornarDetalhesItemPedido")>
    Function RetornarDetalhesItemPedido(request As RetornarDetalhesItemPedidoRequest) As IHttpActionResult
        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' An item is identified by six keys: company, site, item code, item number, order code
            ' and order type. RetornarAprovacaoPedido and EditarItemPedido use the same key set.
            Dim dto = pedidoIntegration.RetornarDetalhesItemPedido(request.Empresa, request.Obra, request.CodItem, request.NumItemPed, request.CodPedido, request.TipoPedido)

            Return Me.Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <RouteAttribute("RetornarVinculoPlItemPedido")>
    Function RetornarVinculoPlItemPedido(request As ConsultarSIsItemPedidoAppRequest) As IHttpActionResult
        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' Uses the same request type as RetornarInsumosPlanejadosItemPedido. The two differ
            ' only in the integration method they call.
            Dim listas = pedidoIntegration.ListarVinculoPLItemPedido(request.empresa_ped, request.obra_ped, request.insumo_ped, request.item_ped, request.cod_pedido)

            Return Me.Ok(listas)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <RouteAttribute("RetornarInsumosPlanejadosItemPedido")>
    Function RetornarInsumosPlanejadosItemPedido(request As ConsultarSIsItemPedidoAppRequest) As IHttpActionResult
        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' Same five keys as RetornarVinculoPlItemPedido, but it asks for the planned inputs
            ' linked to the item.
            Dim listas = pedidoIntegration.ListarInsumosPlanejadosVinculadosItemPedido(request.empresa_ped, request.obra_ped, request.insumo_ped, request.item_ped, request.cod_pedido)

            Return Me.Ok(listas)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Retorna aprovadores e aprovações do pedido de compra
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <RouteAttribute("RetornarAprovacaoPedido")>
    Function RetornarAprovacaoPedido(request As RetornarAprovacaoPedidoRequest) As IHttpActionResult

        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' Takes the same six keys as RetornarDetalhesItemPedido but returns approval data
            ' instead of item details.
            Dim dto = pedidoIntegration.RetornarAprovacaoPedido(request.Empresa, request.Obra, request.CodItem, request.NumItemPed, request.CodPedido, request.TipoPedido)

            Return Me.Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Works in two passes. First, every order's company and site is checked against the
    ''' authenticated user; only when all pass is each order approved. The approver is always the
    ''' authenticated user, never a field from the request.
    ''' </summary>
    <RouteAttribute("AprovarPedidos")>
    Function AprovarPedidos(request As AprovarPedidosRequest) As IHttpActionResult

        Try
            Dim listaRetorno As New List(Of Talledex.UAU.Comp.ResultadoExecucao)
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao()
            Dim pedidoIntegration As New PedidoCompraIntegration
            Dim assistenteUsuarios As New GerUsuarios
            Dim usuariosIntegration As New UsuariosIntegration
            Dim currentUser = AutenticadorHandler.UsuarioAutenticado

            Dim listaEmpresaObras = New ListaEmpresaObraPaginadaDTO

            For Each p In request.Pedidos
                ' Queries the user's companies and sites filtered by the order's company and site,
                ' with page 1 and page size 1. Any then confirms an exact code match. For example,
                ' an order for company 5, site "OB1" fails unless that pair comes back. The user
                ' name is upper-cased for this lookup only.
                If Not usuariosIntegration.ListarEmpresasObrasPorUsuario(p.Empresa, p.Obra, Nothing, 1, 1, currentUser.ToUpper, True).Lista.Any(Function(e) e.codigoEmpresa = p.Empresa AndAlso e.codigoObra = p.Obra) Then
                    ' A new result object per failure keeps each list entry distinct, so one
                    ' message does not overwrite another.
                    resultado = New Talledex.UAU.Comp.ResultadoExecucao()
                    resultado.Mensagem = $"Você não tem acesso à Empresa: {p.Empresa} e Obra: {p.Obra} para concluir a aprovação!"
                    resultado.Sucesso = False
                    listaRetorno.Add(resultado)
                End If
            Next

            ' If any order fails the access check, nothing is approved. The failure list is
            ' returned with HTTP 200, not as an error status.
            If listaRetorno.Count > 0 Then
                Return Me.Ok(listaRetorno)
            End If

            ' The department and cargo check runs only when Departamento is non-empty; a null or
            ' empty value skips it. A failed check returns 400 before any approval.
            If Not String.IsNullOrEmpty(request.Departamento) AndAlso Not assistenteUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(currentUser.ToUpper, request.Departamento, request.Cargo).Sucesso Then
                Return BadRequest("Usuário não pertence ao departamento/cargo informado.")
            End If

            ' Each order is approved on its own. A failure does not stop the loop, and results
            ' come back in the same order as request.Pedidos.
            For Each pedido In request.Pedidos
                resultado = pedidoIntegration.AprovarPedido(pedido.TipoPedido, pedido.Empresa, pedido.Obra, pedido.CodItem,
                                                            pedido.NumItemPed, pedido.CodPedido,
                                                            request.Departamento, request.Cargo,
                                                            pedido.CodJustificativa, pedido.ObsJustificativa,
                                                            currentUser)
                ' On failure, CampoValidado carries the order code so the caller can tell which
                ' result belongs to which order.
                If (Not resultado.Sucesso) Then
                    resultado.CampoValidado = pedido.CodPedido
                End If
                listaRetorno.Add(resultado)
            Next

            Dim gerLogUsoSistema As New GerLogUsoSistema

            ' Logged once after the loop, even when some or all approvals failed.
            gerLogUsoSistema.InserirLogUsoMobile(currentUser, NameOf(AprovarPedidos), "Aprovar pedido de compra")

            Return Me.Ok(listaRetorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Retorna contagem de ações e situações dos pedidos de compra das empresas e obras do usuário
    ''' </summary>
    ''' <param name="request">usuario, empresas e obras (opcional: data de início e fim)</param>
    ''' <returns></returns>
    <RouteAttribute("RetornaInfoDashboard")>
    Function RetornaInfoDashboard(request As DashboardRequest) As IHttpActionResult

        Try
            Dim MobileAPI As New PedidoCompraIntegration()
            ' The period bounds are forwarded unchanged together with the requesting user and the
            ' company and site list.
            Dim InfoDashBoard = MobileAPI.RetornaDadosDashboard(request.UsuarioSolicitante, request.EmpresaObras, request.PeriodoInicial, request.PeriodoFinal)

            Return Me.Ok(InfoDashBoard)

        Catch ex As Exception

            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Retorna itens de todos os pedidos de compra filtrados por: Empresa, Obra, Data de Emissão e Tipo de pedido
    ''' <param name="request">Empresa e Obra, Data de emissão, Tipo de pedido, Insumo ou Categoria e usuário </param>
    ''' </summary>
    ''' <returns></returns>
    <RouteAttribute("RetonaListaItensPedidos")>
    Function RetonaListaItensPedidos(request As RetornarItensPedidosFiltradosRequest) As IHttpActionResult
        Try
            Dim PedidoCompraIntegration As New PedidoCompraIntegration()
            ' All filters, including the requesting user, are passed through; any filtering
            ' happens inside the integration method.
            Dim ItensPedidos = PedidoCompraIntegration.RetornarItensDeTodosPedidosFiltrados(request.EmpresaObra, request.DataInicio, request.DataFim, request.TipoPedido, request.CodInsumo, request.CatInsumo, request.Usuario)
            Return Me.Ok(ItensPedidos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Retorna detalhes do item, aprovações e permissões do aprovador responsável pelo pedido de compra
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <RouteAttribute("RetornarItemPedidoDetalhado")>
    Function RetornarItemPedidoDetalhado(request As RetornarDetalhesItemPedidoRequest) As IHttpActionResult
        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' Same six item keys as RetornarDetalhesItemPedido, plus the user, so permission data
            ' can be returned for that user.
            Dim dto = pedidoIntegration.RetornarDetalhesItemPedidoEPermissoes(request.Empresa, request.Obra, request.CodItem, request.NumItemPed, request.CodPedido, request.TipoPedido, request.Usuario)

            Return Me.Ok(dto)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' EditarItemPedido
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <RouteAttribute("EditarItemPedido")>
    Function EditarItemPedido(request As EditarItemPedidoRequest) As IHttpActionResult
        Try
            Dim pedidoIntegration As New PedidoCompraIntegration

            ' The integration method signals success with an empty string and returns error text
            ' otherwise. Every new* field is forwarded together with the six item keys and the
            ' user.
            Dim retorno = pedidoIntegration.EditarItemPedido(request.Empresa, request.Obra, request.CodItem, request.NumItemPed, request.CodPedido, request.TipoPedido, request.newUnidade, request.newTipoPedido, request.newObsPedido, request.newObsItem, request.newEspecPedido, request.newQuantidade, request.newPrecoOrc, request.newData, request.newControleEstoque, request.Usuario)
            ' On success the item details are read again, so the response shows the values as
            ' stored after the edit. Any non-empty text is sent back as a 400 body.
            If retorno = "" Then

                Dim dto = pedidoIntegration.RetornarDetalhesItemPedido(request.Empresa, request.Obra, request.CodItem, request.NumItemPed, request.CodPedido, request.TipoPedido)

                Return Me.Ok(dto)
            Else
                Return Me.BadRequest(retorno)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <RouteAttribute("RetornaUnidades")>
    Function RetornaUnidades(request As FiltroPaginadoRequest) As IHttpActionResult
        Try
            Dim PedidoCompraIntegration As New PedidoCompraIntegration()
            ' The search text, paging values and code are forwarded unchanged. Paging and
            ' filtering happen inside RetornaUnidades.
            Dim Unidades = PedidoCompraIntegration.RetornaUnidades(request.SearchText, request.Page, request.PageSize, request.codigo)
            Return Me.Ok(Unidades)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
