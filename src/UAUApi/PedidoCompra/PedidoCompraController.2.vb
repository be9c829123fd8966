' Web API actions for purchase orders that query contract and planning links, planning items,
' general inputs, stock quantities and input categories, and that check planning availability. Two
' private converters also map request models onto data-layer info objects. Most actions create a
' fresh service object, pass the request fields to one service call, and return either a recordset
' or collection serialized by Utilitarios.RetornaDataSetJson or the raw result wrapped by Ok. An
' exception raised inside an action's Try becomes ResponseHandler.ServerError with an empty
' message. The converters share one rule set: an absent nullable, a Nothing string or a zero
' integer becomes a column null through SetColumnNull, while a few fields default to 0 instead.
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.CalculoParcelas.Services.Requests
Imports Talledex.UAU.Comp.SiPendente

Imports UAUApi.Models.PedidoCompra
Imports UAUADODB
Imports System.Runtime.Caching
Imports System.Web.Http.ApiExplorer
Imports System.Drawing.Imaging
Imports System.Web
Imports Talledex.UAU.Fiscal.GerComissoes

Imports VersionHelper = Microsoft.AspNet.WebApi.Versioning.Helpers

Imports Talledex.UAU.CalculoParcelas.Services.Responses
Imports Talledex.UAU.Fiscal
Imports Newtonsoft.Json
Imports Talledex.UAU.Geral


Namespace PedidoCompra

    Partial Public Class PedidoCompraController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Maps the order header of a save request onto a new GerPedidos.InfoPedido. Zero numbers,
        ''' Nothing strings and an unset date are written as column nulls rather than values, so the
        ''' data layer sees "not supplied" instead of a literal zero. anexos_ped is the one header
        ''' field that falls back to 0 instead of null.
        ''' </summary>
        Private Function ConverterInfoPedido(request As GravarPedidoDeCompraRequest) As GerPedidos.InfoPedido
            Try

                Dim infoPedido As New GerPedidos.InfoPedido

                ' A missing attachment count becomes 0, not null, so this column always holds a
                ' number.
                If Not request.info_pedido.anexos_ped.HasValue Then
                    infoPedido.Pedido.Anexos_ped = 0
                Else
                    infoPedido.Pedido.Anexos_ped = request.info_pedido.anexos_ped.Value
                End If


                ' A value of 0 is treated as not supplied: casadecpreco_ped = 0 leaves the column
                ' null, while 2 is stored as 2.
                If request.info_pedido.casadecpreco_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.CasaDecPreco_Ped)
                Else
                    infoPedido.Pedido.CasaDecPreco_Ped = request.info_pedido.casadecpreco_ped
                End If


                If request.info_pedido.casadecqtde_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.CasaDecQtde_Ped)
                Else
                    infoPedido.Pedido.CasaDecQtde_Ped = request.info_pedido.casadecqtde_ped
                End If


                ' cod_ped = 0 yields a null code column, so a request without a code does not
                ' carry 0 into the record.
                If request.info_pedido.cod_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Cod_ped)
                Else
                    infoPedido.Pedido.Cod_ped = request.info_pedido.cod_ped
                End If


                ' Comparing with Nothing matches the type's default value, so a date the client
                ' never set becomes a null column.
                If request.info_pedido.dtpedido_ped = Nothing Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.DtPedido_ped)
                Else
                    infoPedido.Pedido.DtPedido_ped = request.info_pedido.dtpedido_ped
                End If


                If request.info_pedido.empresa_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Empresa_ped)
                Else
                    infoPedido.Pedido.Empresa_ped = request.info_pedido.empresa_ped
                End If


                ' For the header's strings only Nothing counts as absent; an empty string is still
                ' written as a value.
                If request.info_pedido.obra_ped Is Nothing Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Obra_ped)
                Else
                    infoPedido.Pedido.Obra_ped = request.info_pedido.obra_ped
                End If


                If request.info_pedido.obspedido_ped Is Nothing Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.ObsPedido_ped)
                Else
                    infoPedido.Pedido.ObsPedido_ped = request.info_pedido.obspedido_ped
                End If


                If request.info_pedido.origem_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Origem_ped)
                Else
                    infoPedido.Pedido.Origem_ped = request.info_pedido.origem_ped
                End If


                If request.info_pedido.quem_ped Is Nothing Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Quem_ped)
                Else
                    infoPedido.Pedido.Quem_ped = request.info_pedido.quem_ped
                End If


                If request.info_pedido.tipo_ped = 0 Then
                    infoPedido.Pedido.SetColumnNull(infoPedido.Pedido.ColumnNames.Tipo_ped)
                Else
                    infoPedido.Pedido.Tipo_ped = request.info_pedido.tipo_ped
                End If

                ' tipoPedidoSelecionado is copied as is, with no null check, and is set on
                ' InfoPedido itself rather than on its Pedido record.
                infoPedido.tipoPedidoSelecionado = request.tipoPedidoSelecionado

                Return infoPedido

            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its stack trace intact,
                ' so this Try adds no handling of its own.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps one ItensCotServ_temp model onto a new ItensCotServ_tempInfo, one column at a time.
        ''' Three rules decide each field. A nullable without a value or a Nothing string becomes a
        ''' column null, and a plain integer of 0 also becomes a column null. Cotada, Anexos, Anexo,
        ''' NumOrca and PrecoOrc fall back to 0 instead.
        ''' </summary>
        Private Function ConverterItemCotServInfo(Item As Models.PedidoCompra.ItensCotServ_temp) As Talledex.UAU.Repositorio.ItensCotServ_tempInfo
            Try

                Dim ItemInfo As New Talledex.UAU.Repositorio.ItensCotServ_tempInfo

                If Not Item.Contrato_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Contrato_ServTemp)
                Else
                    ItemInfo.Contrato_ServTemp = Item.Contrato_ServTemp.Value
                End If

                If Not Item.Cotacao_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Cotacao_ServTemp)
                Else
                    ItemInfo.Cotacao_ServTemp = Item.Cotacao_ServTemp.Value
                End If

                ' Cotada_ServTemp never ends up null: a missing value is written as 0.
                If Not Item.Cotada_ServTemp.HasValue Then
                    ItemInfo.Cotada_ServTemp = 0
                Else
                    ItemInfo.Cotada_ServTemp = Item.Cotada_ServTemp.Value
                End If

                ' Dates follow the nullable rule: no value gives a null column, never a default
                ' date.
                If Not Item.DataAlt_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.DataAlt_ServTemp)
                Else
                    ItemInfo.DataAlt_ServTemp = Item.DataAlt_ServTemp.Value
                End If

                If Not Item.DataConf_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.DataConf_ServTemp)
                Else
                    ItemInfo.DataConf_ServTemp = Item.DataConf_ServTemp.Value
                End If

                If Not Item.DataDel_Servtemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.DataDel_Servtemp)
                Else
                    ItemInfo.DataDel_Servtemp = Item.DataDel_Servtemp.Value
                End If

                If Not Item.Data_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Data_ServTemp)
                Else
                    ItemInfo.Data_ServTemp = Item.Data_ServTemp.Value
                End If

                If Not Item.DtInicioOrig_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.DtInicioOrig_ServTemp)
                Else
                    ItemInfo.DtInicioOrig_ServTemp = Item.DtInicioOrig_ServTemp.Value
                End If

                If Not Item.DtInicio_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.DtInicio_ServTemp)
                Else
                    ItemInfo.DtInicio_ServTemp = Item.DtInicio_ServTemp.Value
                End If

                ' Plain integer fields cannot be absent, so 0 stands for "not supplied" and is
                ' turned into a null column; a real 0 cannot reach the column through this path.
                If Item.Empresa_ServTemp = 0 Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Empresa_ServTemp)
                Else
                    ItemInfo.Empresa_ServTemp = Item.Empresa_ServTemp
                End If

                If Item.Estagio_ServTemp = 0 Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Estagio_ServTemp)
                Else
                    ItemInfo.Estagio_ServTemp = Item.Estagio_ServTemp
                End If

                ' Excluido_Servtemp = 0 leaves the column null and any other number is stored, so
                ' the mapped column is either null or nonzero.
                If Item.Excluido_Servtemp = 0 Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Excluido_Servtemp)
                Else
                    ItemInfo.Excluido_Servtemp = Item.Excluido_Servtemp
                End If

                If Not Item.Anexos_ServTemp.HasValue Then
                    ItemInfo.Anexos_ServTemp = 0
                Else
                    ItemInfo.Anexos_ServTemp = Item.Anexos_ServTemp.Value
                End If

                If Not Item.ItemPed_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.ItemPed_ServTemp)
                Else
                    ItemInfo.ItemPed_ServTemp = Item.ItemPed_ServTemp.Value
                End If

                If Not Item.QtdeCot_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.QtdeCot_ServTemp)
                Else
                    ItemInfo.QtdeCot_ServTemp = Item.QtdeCot_ServTemp.Value
                End If

                If Not Item.Qtde_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Qtde_ServTemp)
                Else
                    ItemInfo.Qtde_ServTemp = Item.Qtde_ServTemp.Value
                End If

                If Item.QuemAlt_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.QuemAlt_ServTemp)
                Else
                    ItemInfo.QuemAlt_ServTemp = Item.QuemAlt_ServTemp
                End If

                If Item.QuemConf_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.QuemConf_ServTemp)
                Else
                    ItemInfo.QuemConf_ServTemp = Item.QuemConf_ServTemp
                End If

                If Item.Serv_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Serv_ServTemp)
                Else
                    ItemInfo.Serv_ServTemp = Item.Serv_ServTemp
                End If

                If Item.Unid_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Unid_ServTemp)
                Else
                    ItemInfo.Unid_ServTemp = Item.Unid_ServTemp
                End If

                If Item.UsrDel_Servtemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.UsrDel_Servtemp)
                Else
                    ItemInfo.UsrDel_Servtemp = Item.UsrDel_Servtemp
                End If

                If Not Item.NumAditivo_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.NumAditivo_ServTemp)
                Else
                    ItemInfo.NumAditivo_ServTemp = Item.NumAditivo_ServTemp.Value
                End If

                If Item.NumPedido_ServTemp = 0 Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.NumPedido_ServTemp)
                Else
                    ItemInfo.NumPedido_ServTemp = Item.NumPedido_ServTemp
                End If

                If Item.Obra_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Obra_ServTemp)
                Else
                    ItemInfo.Obra_ServTemp = Item.Obra_ServTemp
                End If

                If Not Item.Origem_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Origem_ServTemp)
                Else
                    ItemInfo.Origem_ServTemp = Item.Origem_ServTemp.Value
                End If

                If Item.Cap_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Cap_ServTemp)
                Else
                    ItemInfo.Cap_ServTemp = Item.Cap_ServTemp
                End If


                ' Unlike the other strings, this one also treats an empty string as absent, so
                ' both Nothing and an empty string give a null column.
                If String.IsNullOrEmpty(Item.CategMovFin_ServTemp) Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.CategMovFin_ServTemp)
                Else
                    ItemInfo.CategMovFin_ServTemp = Item.CategMovFin_ServTemp
                End If

                ' Confirmado_ServTemp follows the same zero-means-null rule as the other plain
                ' integer fields.
                If Item.Confirmado_ServTemp = 0 Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Confirmado_ServTemp)
                Else
                    ItemInfo.Confirmado_ServTemp = Item.Confirmado_ServTemp
                End If

                If Not Item.Anexos_ServTemp.HasValue Then
                    ItemInfo.Anexos_ServTemp = 0
                Else
                    ItemInfo.Anexos_ServTemp = Item.Anexos_ServTemp.Value
                End If

                If Not Item.Anexo_ServTemp.HasValue Then
                    ItemInfo.Anexo_ServTemp = 0
                Else
                    ItemInfo.Anexo_ServTemp = Item.Anexo_ServTemp.Value
                End If

                If Not Item.ContratoPl_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.ContratoPl_ServTemp)
                Else
                    ItemInfo.ContratoPl_ServTemp = Item.ContratoPl_ServTemp.Value
                End If

                If Item.ItemOrca_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.ItemOrca_ServTemp)
                Else
                    ItemInfo.ItemOrca_ServTemp = Item.ItemOrca_ServTemp
                End If

                If Item.ItemPl_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.ItemPl_ServTemp)
                Else
                    ItemInfo.ItemPl_ServTemp = Item.ItemPl_ServTemp
                End If

                If Not Item.MesPl_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.MesPl_ServTemp)
                Else
                    ItemInfo.MesPl_ServTemp = Item.MesPl_ServTemp.Value
                End If

                ' NumOrca_ServTemp defaults to 0 rather than null when absent.
                If Not Item.NumOrca_ServTemp.HasValue Then
                    ItemInfo.NumOrca_ServTemp = 0
                Else
                    ItemInfo.NumOrca_ServTemp = Item.NumOrca_ServTemp.Value
                End If

                If Item.Obs_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Obs_ServTemp)
                Else
                    ItemInfo.Obs_ServTemp = Item.Obs_ServTemp
                End If

                If Item.Especificacao_ServTemp Is Nothing Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.Especificacao_ServTemp)
                Else
                    ItemInfo.Especificacao_ServTemp = Item.Especificacao_ServTemp
                End If

                ' A missing PrecoOrc_ServTemp becomes a price of 0, so this column is always
                ' numeric.
                If Not Item.PrecoOrc_ServTemp.HasValue Then
                    ItemInfo.PrecoOrc_ServTemp = 0
                Else
                    ItemInfo.PrecoOrc_ServTemp = Item.PrecoOrc_ServTemp.Value
                End If

                If Not Item.ProdPl_ServTemp.HasValue Then
                    ItemInfo.SetColumnNull(ItemInfo.ColumnNames.ProdPl_ServTemp)
                Else
                    ItemInfo.ProdPl_ServTemp = Item.ProdPl_ServTemp.Value
                End If

                ' Every column named above is either set or explicitly nulled; columns not named
                ' keep whatever the new instance starts with.
                Return ItemInfo

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Passes the company, the contract and the five PL codes of the request to
        ''' GerContratos.ConsultarVinculosContratoComPL. MetodosGerais.RetornaDataSet turns the
        ''' returned recordset into a dataset, which Utilitarios.RetornaDataSetJson then serializes.
        ''' </summary>
        <Route("ConsultarVinculosContratoComPL")>
        Function ConsultarVinculosContratoComPL(ByVal request As ConsultarVinculosContratoComPLRequest) As System.Web.Http.IHttpActionResult
            Try

                Dim servico As New GerContratos

                Dim dt As New Recordset

                Dim response = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(servico.ConsultarVinculosContratoComPL(request.codigo_empresa, request.cod_contrato, request.codprodp_l, request.codcontratop_l, request.coditemp_l, request.codcompp_l, request.codinsumop_l)))
                Return response

            Catch ex As System.Exception
                ' Any failure, including one raised by the data layer, becomes a server-error
                ' result with an empty message.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Calls GerPlanejamento.ConsultarSiPendComDescricaoItem with the request's codes and
        ''' filters. Only the request fields vary between calls; the literal arguments between them
        ''' are the same every time. The result goes through the same dataset-to-JSON path as
        ''' ConsultarVinculosContratoComPL.
        ''' </summary>
        <Route("ConsultarInsumosPlanejamentoPorInsumo")>
        Function ConsultarInsumosPlanejamentoPorInsumo(ByVal request As ConsultarInsumosPlanejamentoPorInsumoRequest) As System.Web.Http.IHttpActionResult
            Try

                Dim servico As New GerPlanejamento

                Dim dt As New Recordset

                Dim response = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(servico.ConsultarSiPendComDescricaoItem(request.codigo_empresa, request.codigo_obra, request.camposde_busca, request.mesincidenciap_l, 0, "%", 0, True, "=", request.tipo_g1_g2, request.insumo_pedido, True, request.contratop_l, True, False, request.produto_pl, False, request.itemp_l, request.compp_l)))
                Return response

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Collects validation messages instead of failing the request. The list is empty when both
        ''' checks pass and otherwise holds up to two messages, each starting with "ERRO".
        ''' </summary>
        <Route("ValidarFiltroConsultaInsumosPlanejamento")>
        Function ValidarFiltroConsultaInsumosPlanejamento(ByVal request As ValidarFiltroConsultaInsumosPlanejamentoRequest) As System.Web.Http.IHttpActionResult
            Try

                Dim msgErro As String = "ERRO"
                Dim lista As New List(Of String)

                Dim servico As New GerVolta
                Dim servObras As New GerObras

                ' mesincidenciap_l is read by position, with characters 0-1 as the month and 3-6
                ' as the year; the day is fixed at 1. A shorter value, or non-digits at those
                ' positions, makes Substring or Integer.Parse throw, and the Catch returns that as
                ' a server error.
                Dim dtMesIncidenciaPl_l As Date = New Date(Integer.Parse(request.mesincidenciap_l.Substring(3, 4)), Integer.Parse(request.mesincidenciap_l.Substring(0, 2)), 1)

                ' The month-closing check is given the company, the obra and the first-of-month
                ' date built above.
                If servico.VerificarRealizouFechamento(request.codigo_empresa, request.codigo_obra, dtMesIncidenciaPl_l) Then
                    lista.Add(msgErro + " Não é possível selecionar mês de referência cujo fechamento de mês já foi realizado.")
                End If

                ' This check runs whether or not the first one added a message, so one response
                ' can carry both messages.
                If Not servObras.GravouReplanejamento(request.codigo_empresa, request.codigo_obra) Then
                    lista.Add(msgErro + " Não será possível solicitar o pagamento. O replanejamento ainda não foi gravado.")
                End If


                ' Ok is returned even when messages were added; the caller decides by whether the
                ' list is empty.
                Return Me.Ok(lista)

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' The service objects are created before the Try, so an exception thrown while
        ''' constructing them is not turned into a ServerError result.
        ''' </summary>
        <Route("ConsultarInsumosGeral")>
        Function ConsultarInsumosGeral(ByVal request As ConsultarInsumosGeralRequest) As System.Web.Http.IHttpActionResult

            Dim gerPedidos As New GerPedidos
            Dim insumosGeral As New Talledex.UAU.Repositorio.InsumosGeral

            Try
                ' Only the description and the category come from the request; the other two
                ' arguments are fixed at 0 and an empty string. GetDataSet turns the returned
                ' collection into the dataset that gets serialized.
                Return Utilitarios.RetornaDataSetJson(gerPedidos.ConsultarInsumosGerais(request.descricao_insumo, request.codigo_categoria, 0, "").GetDataSet)

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Company and obra are joined into one key with a pipe, so codigo_empresa 1 and
        ''' codigo_obra "OB01" become "1|OB01". The converted stock quantity is returned through Ok.
        ''' </summary>
        <Route("CalcularQuantidadeEstoqueInsumoGeral")>
        Function CalcularQuantidadeEstoqueInsumoGeral(ByVal request As CalcularQuantidadeEstoqueInsumoGeralRequest) As System.Web.Http.IHttpActionResult

            Dim gerEstoque = New GerEstoque
            Try
                Return Me.Ok(gerEstoque.ConsultarQtdeEstoqueConvertido(request.codigo_empresa & "|" & request.codigo_obra, request.codigo_insumo, request.codigo_unidade))

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Unlike ConsultarInsumosGeral, this also filters by company and obra, and it returns the
        ''' service's result through Ok rather than as a JSON dataset.
        ''' </summary>
        <Route("ConsultarInsumosGeralComQuantidadeEstoque")>
        Function ConsultarInsumosGeralComQuantidadeEstoque(ByVal request As ConsultarInsumosGeralComQuantidadeEstoqueRequest) As System.Web.Http.IHttpActionResult
            Dim gerPedidos As New GerPedidos
            Try
                Return Me.Ok(gerPedidos.ObterInsumosGeraisComQuantidadeEstoque(request.codigo_empresa, request.codigo_obra, request.descricao_insumo, request.codigo_categoria))

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultaCategoriaDeInsumos")>
        Function ConsultaCategoriaDeInsumos(ByVal request As ConsultaCategoriaDeInsumosRequest) As System.Web.Http.IHttpActionResult
            Try

                Dim servico As New GerCategorias
                Dim info As CategoriasDeInsumo

                ' -1 queries with an empty filter and option 0. The values 0 and 1 pass the
                ' request filter and that option through. Any other value yields an empty
                ' CategoriasDeInsumo without calling the service.
                Select Case request.opcaode_busca
                    Case -1
                        info = servico.ConsultarCategInsumos("", 0)
                    Case 0, 1
                        info = servico.ConsultarCategInsumos(request.filtro, request.opcaode_busca)
                    Case Else
                        info = New CategoriasDeInsumo
                End Select

                ' A Nothing result is replaced by an empty instance, so the response is always a
                ' serialized dataset and never null.
                If Not IsNothing(info) Then
                    Return Utilitarios.RetornaDataSetJson(info.GetDataSet)
                Else
                    info = New CategoriasDeInsumo
                    Return Utilitarios.RetornaDataSetJson(info.GetDataSet)
                End If

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Converts each request link into a SiPendente.VinculoSiPedido with
        ''' Utilitarios.ConvertModelOrInfo and hands the list to
        ''' GerPedidos.ValidarPlanejamentoDisponivelQuantidade. The items the service returns are
        ''' sent back through Ok. A Nothing listavinculosi_pedido makes the For Each throw, which
        ''' the Catch returns as a server error. An empty list still reaches the service.
        ''' </summary>
        <Route("ValidarPlanejamentoDisponivelQuantidade")>
        Function ValidarPlanejamentoDisponivelQuantidade(ByVal request As ValidarPlanejamentoDisponivelQuantidadeRequest) As System.Web.Http.IHttpActionResult

            Dim gerPedidos As New GerPedidos
            Dim lista As New List(Of Talledex.UAU.Comp.SiPendente.ItemPlanejamentoInsuficiente)
            Dim vinculos As New List(Of SiPendente.VinculoSiPedido)
            Try
                For Each item In request.listavinculosi_pedido
                    Dim vinculo = UAUApi.Utilitarios.ConvertModelOrInfo(Of SiPendente.VinculoSiPedido)(item, Nothing)
                    vinculos.Add(vinculo)
                Next
                ' The empty list created above is replaced by whatever the service returns.
                lista = gerPedidos.ValidarPlanejamentoDisponivelQuantidade(request.codigo_empresa, request.codigo_obra, vinculos)

                Return Me.Ok(lista)

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same flow as ValidarPlanejamentoDisponivelQuantidade, including its handling of a
        ''' Nothing or empty list, but the converted links go to ValidarPlanejamentoDisponivelVerba.
        ''' </summary>
        <Route("ValidarPlanejamentoDisponivelVerba")>
        Function ValidarPlanejamentoDisponivelVerba(ByVal request As ValidarPlanejamentoDisponivelVerbaRequest) As System.Web.Http.IHttpActionResult

            Dim gerPedidos As New GerPedidos
            Dim lista As New List(Of Talledex.UAU.Comp.SiPendente.ItemPlanejamentoInsuficiente)
            Dim vinculos As New List(Of SiPendente.VinculoSiPedido)
            Try
                For Each item In request.listavinculosi_pedido
                    Dim vinculo = UAUApi.Utilitarios.ConvertModelOrInfo(Of SiPendente.VinculoSiPedido)(item, Nothing)
                    vinculos.Add(vinculo)
                Next
                lista = gerPedidos.ValidarPlanejamentoDisponivelVerba(request.codigo_empresa, request.codigo_obra, vinculos)

                Return Me.Ok(lista)

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same conversion as the two actions above, but here the link list is checked first.
        ''' </summary>
        <Route("ValidarPlanejamentoDisponivel")>
        Function ValidarPlanejamentoDisponivel(ByVal request As ValidarPlanejamentoDisponivelRequest) As System.Web.Http.IHttpActionResult

            Dim gerPedidos As New GerPedidos
            Dim lista As New List(Of Talledex.UAU.Comp.SiPendente.ItemPlanejamentoInsuficiente)
            Dim vinculos As New List(Of SiPendente.VinculoSiPedido)
            Try

                ' The service is called only when the list is present and holds at least one link.
                ' Otherwise the empty list created above is returned through Ok, so a request with
                ' no links passes without calling the service.
                If Not IsNothing(request.listavinculosi_pedido) AndAlso request.listavinculosi_pedido.Count > 0 Then

                    For Each item In request.listavinculosi_pedido
                        Dim vinculo = UAUApi.Utilitarios.ConvertModelOrInfo(Of SiPendente.VinculoSiPedido)(item, Nothing)
                        vinculos.Add(vinculo)
                    Next

                    ' The empty list created above is replaced by the service's result, which is
                    ' what Ok returns below.
                    lista = gerPedidos.ValidarPlanejamentoDisponivel(request.codigo_empresa, request.codigo_obra, vinculos)

                End If

                Return Me.Ok(lista)

            Catch ex As System.Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class

End Namespace
