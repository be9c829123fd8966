' Exposes purchase-order actions of a Web API controller, each a thin adapter between request
' models and the business-layer manager classes. Each action builds its own manager, copies or
' converts the request data into business objects (through Utilitarios.ConvertModelOrInfo or
' field-by-field assignment), makes one business call and shapes the reply with Ok, a JSON helper
' for datasets or tables, or ResponseHandler.OkResultadoExecusao. Every routed action wraps its
' work in a Try block whose exceptions are handed to ResponseHandler.ServerError with an empty
' message. No state is kept between calls. The only call from one method of this file to another
' is CriarListaTransfCustoPedido delegating to RealizarTransferenciaCustoPedido, which rethrows so
' the routed action's handler answers the error.
Imports System.Web.Http
Imports UAUApi.Models.PedidoCompra
Imports UAUApi.Models
Imports Talledex
Imports Talledex.UAU

Namespace PedidoCompra
Partial Public Class PedidoCompraController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Converts each incoming order item to the business ItemPedidoValidacao, attaches its SI
    ''' links, and hands the whole list with company and job codes to
    ''' GerInsumosGeral.ValidarListaDatasLeadTime, returning whatever list that call gives back.
    ''' </summary>
    <Route("ValidarListaDatasLeadTime")>
    Public Function ValidarListaDatasLeadTime(request As ValidarListaDatasLeadTimeRequest) As IHttpActionResult
        Dim gInsumosGeral As New Talledex.UAU.Comp.GerInsumosGeral

        Dim lista_itens_pedido As New List(Of Comp.ItemPedidoValidacao)
        Dim lista_itens_pedido_reduzida As New List(Of Comp.ItemPedidoValidacao)

        Dim vinculoSI As New Comp.VinculoSi

        Try
            ' For Each over a Nothing request list throws NullReferenceException inside the Try,
            ' so a request without items is answered by the catch block rather than with an empty
            ' list.
            For Each itemPedido In request.listaitem_pedido
                ' Items are appended in request order, so .Last on the following lines always
                ' refers to the item converted in this pass.
                lista_itens_pedido.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.ItemPedidoValidacao)(itemPedido, Nothing))
                ' The list is replaced only when the request item has at least one link; an item
                ' with zero links keeps whatever ListaSiVinculada the conversion produced.
                If itemPedido.ListaSiVinculada.Count > 0 Then
                    lista_itens_pedido.Last.ListaSiVinculada = New List(Of Talledex.UAU.Comp.VinculoSi)
                End If
                ' The eight planning fields of each request link are copied onto the business
                ' VinculoSi by name before it is added to the current item's list.
                For Each vinc_si In itemPedido.ListaSiVinculada
                    vinculoSI.Categoria_Pl = vinc_si.Categoria_Pl
                    vinculoSI.CompPl = vinc_si.CompPl
                    vinculoSI.ContratoPl = vinc_si.ContratoPl
                    vinculoSI.InsumoPl = vinc_si.InsumoPl
                    vinculoSI.ItemPl = vinc_si.ItemPl
                    vinculoSI.MesPl = vinc_si.MesPl
                    vinculoSI.ProdutoPl = vinc_si.ProdutoPl
                    vinculoSI.UnidPl = vinc_si.UnidPl
                    lista_itens_pedido.Last.ListaSiVinculada.Add(vinculoSI)
                Next
            Next

            ' Argument order here is list first, then company and job, the reverse of
            ' GerCategorias.ValidarListaCategoria below.
            lista_itens_pedido_reduzida = gInsumosGeral.ValidarListaDatasLeadTime(lista_itens_pedido,
                                                                                  request.codigo_empresa,
                                                                                  request.codigo_obra)
            ' The business objects are serialized directly; no conversion back to the API model
            ' happens, unlike ConsultarDadosInsumoGeral.
            Return Ok(lista_itens_pedido_reduzida)

        Catch ex As Exception
            ' Any failure in conversion or validation ends here, and the result of
            ' ResponseHandler.ServerError becomes the response.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds one ConversaoUnidade from the request by explicit field assignment, runs
    ''' GerConversaoUnid.ConverterUnidade on it and returns the same object.
    ''' </summary>
    <Route("ConverterUnidade")>
    Public Function ConverterUnidade(request As ConverterUnidadeRequest) As IHttpActionResult
        '2.	Realizar a conversão de preço e quantidade de um insumo com base no preço e quantidade da unidade de origem, mais a informação da unidade de conversão.
        'Método Talledex.UAU.Comp.GerConversaoUnid.ConverterUnidade

        Dim gerenteConversao As New Talledex.UAU.Comp.GerConversaoUnid
        Dim ConversaoUnidade As New Comp.GerConversaoUnid.ConversaoUnidade
        Dim Resultado As New Comp.ResultadoExecucao
        ' The item key is copied field by field into a new ChaveItemPedido instead of going
        ' through ConvertModelOrInfo.
        Dim ChavesItemPed As New Comp.GerPedidos.ChaveItemPedido

        Try
            ' A request without dadosconversaounidade_insumo or without its ChaveItemPedido throws
            ' NullReferenceException here, which the catch turns into a server error.
            ChavesItemPed.InsumoPedido = request.dadosconversaounidade_insumo.ChaveItemPedido.InsumoPedido
            ChavesItemPed.ItemPedidoEmergencial = request.dadosconversaounidade_insumo.ChaveItemPedido.ItemPedidoEmergencial
            ChavesItemPed.ItemPedidoUnidade = request.dadosconversaounidade_insumo.ChaveItemPedido.ItemPedidoUnidade
            ChavesItemPed.TipoPedido = request.dadosconversaounidade_insumo.ChaveItemPedido.TipoPedido

            ConversaoUnidade.ChaveItemPedido = ChavesItemPed
            ConversaoUnidade.EmpresaObra = request.dadosconversaounidade_insumo.EmpresaObra
            ConversaoUnidade.Insumo = request.dadosconversaounidade_insumo.Insumo
            ConversaoUnidade.PrecoConvertido = request.dadosconversaounidade_insumo.PrecoConvertido
            ConversaoUnidade.PrecoOrigem = request.dadosconversaounidade_insumo.PrecoOrigem
            ConversaoUnidade.QtdeConvertida = request.dadosconversaounidade_insumo.QtdeConvertida
            ConversaoUnidade.QtdeFormat = request.dadosconversaounidade_insumo.QtdeFormat
            ConversaoUnidade.QtdeOrigem = request.dadosconversaounidade_insumo.QtdeOrigem
            ConversaoUnidade.UnidadeConversao = request.dadosconversaounidade_insumo.UnidadeConversao
            ConversaoUnidade.UnidadeOrigem = request.dadosconversaounidade_insumo.UnidadeOrigem
            ' A fresh ResultadoExecucao is set before the call so the object passed in already
            ' carries one; the assignment after the call replaces it with the returned result.
            ConversaoUnidade.ResultadoExecucao = New Comp.ResultadoExecucao
            Resultado = gerenteConversao.ConverterUnidade(ConversaoUnidade)
            ConversaoUnidade.ResultadoExecucao = Resultado

            ' The whole ConversaoUnidade goes back, so the client sees the origin values it sent,
            ' any values the conversion call set on the object, and the execution result.
            Return Ok(ConversaoUnidade)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Converts request.listadadosconversaounidade_insumo with ConvertModelOrInfo into a single
    ''' ConversaoUnidade, runs the conversion and returns only the ResultadoExecucao, not the
    ''' converted object as ConverterUnidade does.
    ''' </summary>
    <Route("ConverterListaUnidade")>
    Public Function ConverterListaUnidade(request As ConverterListaUnidadeRequest) As IHttpActionResult
        '2.	Realizar a conversão de preço e quantidade de um insumo com base no preço e quantidade da unidade de origem, mais a informação da unidade de conversão.
        'Método Talledex.UAU.Comp.GerConversaoUnid.ConverterUnidade

        Dim gerenteConversao As New Talledex.UAU.Comp.GerConversaoUnid
        Try
            Dim Resultado As New Comp.ResultadoExecucao


            Resultado = gerenteConversao.ConverterUnidade(Utilitarios.ConvertModelOrInfo(Of Comp.GerConversaoUnid.ConversaoUnidade)(request.listadadosconversaounidade_insumo, Nothing))

            Return Ok(Resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Same item and SI-link mapping as ValidarListaDatasLeadTime, but the list goes to
    ''' GerCategorias.ValidarListaCategoria, whose returned list is sent back unchanged.
    ''' </summary>
    <Route("ValidarListaCategoria")>
    Public Function ValidarListaCategoria(request As ValidarListaCategoriaRequest) As IHttpActionResult

        Dim gerCategorias As New Talledex.UAU.Comp.GerCategorias

        Dim lista_itens_pedido As New List(Of Talledex.UAU.Comp.ItemPedidoValidacao)
        Dim lista_itens_pedido_reduzida As New List(Of Talledex.UAU.Comp.ItemPedidoValidacao)

        Dim vinculoSI As New Talledex.UAU.Comp.VinculoSi

        Try

            For Each itemPedido In request.listaitem_pedido
                lista_itens_pedido.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.ItemPedidoValidacao)(itemPedido, Nothing))
                ' Unlike ValidarListaDatasLeadTime, a new list is always assigned, so every item
                ' reaches the validation with a non-Nothing ListaSiVinculada, empty when the
                ' request item has no links.
                lista_itens_pedido.Last.ListaSiVinculada = New List(Of Talledex.UAU.Comp.VinculoSi)
                For Each vinc_si In itemPedido.ListaSiVinculada
                    vinculoSI.Categoria_Pl = vinc_si.Categoria_Pl
                    vinculoSI.CompPl = vinc_si.CompPl
                    vinculoSI.ContratoPl = vinc_si.ContratoPl
                    vinculoSI.InsumoPl = vinc_si.InsumoPl
                    vinculoSI.ItemPl = vinc_si.ItemPl
                    vinculoSI.MesPl = vinc_si.MesPl
                    vinculoSI.ProdutoPl = vinc_si.ProdutoPl
                    vinculoSI.UnidPl = vinc_si.UnidPl
                    lista_itens_pedido.Last.ListaSiVinculada.Add(vinculoSI)
                Next
            Next

            ' Company and job codes come first here; the list is the last argument.
            lista_itens_pedido_reduzida = gerCategorias.ValidarListaCategoria(request.codigo_empresa,
                                                                    request.codigo_obra,
                                                                    lista_itens_pedido)


            Return Ok(lista_itens_pedido_reduzida)


        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Converts request items to business ItemPedidoValidacao, asks
    ''' GerItensPedidos.ConsultarDadosInsumoGeral for their data, converts the returned items back
    ''' to the API model and returns them.
    ''' </summary>
    <Route("ConsultarDadosInsumoGeral")>
    Public Function ConsultarDadosInsumoGeral(request As ConsultarDadosInsumoGeralRequest) As IHttpActionResult
        Dim gInsumosGeral As New Talledex.UAU.Comp.GerItensPedidos
        Dim lista_itemPedido As New List(Of Talledex.UAU.Comp.ItemPedidoValidacao)
        Dim itemValConverted As Talledex.UAU.Comp.ItemPedidoValidacao
        Dim lista_itemPedidoRetorno As New List(Of Talledex.UAU.Comp.ItemPedidoValidacao)
        Dim itemPedidoConverted As New UAUApi.Models.PedidoCompra.ItemPedidoValidacao

        Try

            For Each itemPedido In request.listaitem_pedido
                itemValConverted = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.ItemPedidoValidacao)(itemPedido, Nothing)
                lista_itemPedido.Add(itemValConverted)
            Next

            ' The business call only sees the converted copies; the request list is not touched
            ' until after it returns.
            lista_itemPedidoRetorno = gInsumosGeral.ConsultarDadosInsumoGeral(lista_itemPedido)

            ' The request's own list object is emptied and reused as the response container, so
            ' the reply holds exactly the items the business call returned, in its order, whatever
            ' their count.
            request.listaitem_pedido.Clear()

            For Each itemPedido In lista_itemPedidoRetorno
                itemPedidoConverted = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.PedidoCompra.ItemPedidoValidacao)(itemPedido, Nothing)
                request.listaitem_pedido.Add(itemPedidoConverted)
            Next
            Return Ok(request.listaitem_pedido)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function


    ''' <summary>
    ''' Takes no input and returns the business list of EmailDestinatario from GerConfiguracaoEmail
    ''' as it comes.
    ''' </summary>
    <Route("ConsultarEmailDestinatarios")>
    Public Function ConsultarEmailDestinatarios() As IHttpActionResult
        Dim gInsumosGeral As New Talledex.UAU.Comp.GerConfiguracaoEmail
        Dim lista_EmailDestinatario As New List(Of Talledex.UAU.Comp.EmailDestinatario)

        Try

            lista_EmailDestinatario = gInsumosGeral.ConsultarEmailDestinatarios()

            Return Ok(lista_EmailDestinatario)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' Reads the sender accounts for a login from the recordset returned by ConsultarRemetente,
    ''' called with two empty strings and 1 as fixed arguments, and maps each row to an
    ''' EmailDestinatario.
    ''' </summary>
    <Route("ConsultarEmailsRemetente")> _
    Public Function ConsultarEmailsRemetente(request As ConsultarEmailsRemetenteRequest) As IHttpActionResult
        Dim uInsumosGeral As New Comp.GerConfiguracaoEmail
        Dim listRemetentes As New List(Of Comp.EmailDestinatario)
        Dim uRetorno As New UAUADODB.Recordset()

        Try

            uRetorno = uInsumosGeral.ConsultarRemetente(request.login_usuario, "", "", 1)
            ' MoveNext at the end of each pass is what advances toward EOF; without it the loop
            ' would re-read the first row forever.
            While (uRetorno.EOF = False)
                Dim objRem As New Comp.EmailDestinatario
                ' tipo comes from TipoConta and email from EmailRemetente, while nome and
                ' identificador are both filled from the UsrEmail column.
                objRem.tipo = CStr(uRetorno("TipoConta").Value)
                objRem.nome = CStr(uRetorno("UsrEmail").Value)
                objRem.email = CStr(uRetorno("EmailRemetente").Value)
                objRem.identificador = CStr(uRetorno("UsrEmail").Value)
                listRemetentes.Add(objRem)
                uRetorno.MoveNext()
            End While

            ' An empty recordset skips the loop and yields an Ok response with an empty list.
            Return Ok(listRemetentes)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Converts the email data, rebuilds its copy and recipient lists and its sender, then sends
    ''' the order email through GerPedidos.EnviarEmailPedido for the given login.
    ''' </summary>
    <Route("EnviarEmailPedido")>
    Public Function EnviarEmailPedido(request As EnviarEmailPedidoRequest) As IHttpActionResult
        Dim sRetorno As New Comp.ResultadoExecucao
        Dim uPedido As New Comp.GerPedidos
        Dim uEmail As New Comp.DadosEmail

        Try

            ' The top-level conversion runs first; the list and sender assignments below then
            ' overwrite the corresponding properties it produced.
            uEmail = Utilitarios.ConvertModelOrInfo(Of Comp.DadosEmail)(request.dados_email, Nothing)

            ' Both Nothing and empty lists skip the rebuild, leaving uEmail.selectedCopiaOculta as
            ' the top-level conversion set it.
            If request.dados_email.selectedCopiaOculta IsNot Nothing AndAlso request.dados_email.selectedCopiaOculta.Count > 0 Then
                uEmail.selectedCopiaOculta = New List(Of Comp.EmailDestinatario)
                For Each item In request.dados_email.selectedCopiaOculta
                    uEmail.selectedCopiaOculta.Add(Utilitarios.ConvertModelOrInfo(Of Comp.EmailDestinatario)(item, Nothing))
                Next

            End If

            ' Same rule for the main recipients: only a non-empty request list replaces what the
            ' conversion produced.
            If request.dados_email.selectedDestinatarios IsNot Nothing AndAlso request.dados_email.selectedDestinatarios.Count > 0 Then
                uEmail.selectedDestinatarios = New List(Of Comp.EmailDestinatario)
                For Each item In request.dados_email.selectedDestinatarios
                    uEmail.selectedDestinatarios.Add(Utilitarios.ConvertModelOrInfo(Of Comp.EmailDestinatario)(item, Nothing))
                Next

            End If
            ' The sender is converted with no Nothing check, unlike the two lists above.
            uEmail.selectedRemetente = Utilitarios.ConvertModelOrInfo(Of Comp.EmailDestinatario)(request.dados_email.selectedRemetente, Nothing)

            ' The ResultadoExecucao from the send is passed to ResponseHandler.OkResultadoExecusao
            ' with an empty message, which decides the response.
            Return ResponseHandler.OkResultadoExecusao(uPedido.EnviarEmailPedido(request.login_usuario, uEmail), "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Looks up a job by company and job code through GerObras.ConsultarObras and returns it as
    ''' dataset JSON.
    ''' </summary>
    <Route("ConsultarObraPorChave")>
    Public Function ConsultarObraPorChave(request As ConsultarObraPorChaveRequest) As IHttpActionResult
        Dim gerPedidos As New Talledex.UAU.Comp.GerObras
        Dim Obras As New Talledex.UAU.Repositorio.Obras

        Try

            ' The DefaultView of the query result is wrapped by MetodosGerais.RetornaDataSet under
            ' the table name "Obras" before RetornaDataSetJson serializes it.
            Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerPedidos.ConsultarObras(request.codigo_empresa,
                                                                                                                 request.codigo_obra).DefaultView,
                                                                                                                 "Obras"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Returns the delivery address for a company and job as a plain string, calling GerObras with
    ''' a fixed False as third argument.
    ''' </summary>
    <Route("ConsultarEnderecoEntregaDaObra")>
    Public Function ConsultarEnderecoEntregaDaObra(request As ConsultarEnderecoEntregaDaObraRequest) As IHttpActionResult
        Dim gerPedidos As New Talledex.UAU.Comp.GerObras
        Dim endereco As String = ""

        Try

            endereco = gerPedidos.ConsultarEnderecoEntregaDaObra(request.codigo_empresa,
                                                                  request.codigo_obra, False)

            Return Ok(endereco)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Delegates the work to RealizarTransferenciaCustoPedido; exceptions rethrown there are turned
    ''' into a server-error response here.
    ''' </summary>
    <Route("CriarListaTransfCustoPedido")>
    Public Function CriarListaTransfCustoPedido(request As CriarListaTransfCustoPedidoRequest) As IHttpActionResult
        Try
            Dim transfCustoSiPedido As Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido = RealizarTransferenciaCustoPedido(request)

            Return Ok(transfCustoSiPedido)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Converts the linked SI items and the item links, asks GerPedidos.CriarListaTransfCustoPedido
    ''' for the cost-transfer list and packages it with the execution result into one
    ''' TransfCustoSiPedido.
    ''' </summary>
    Public Function RealizarTransferenciaCustoPedido(request As CriarListaTransfCustoPedidoRequest) As Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido
        Dim gerPedidos As New Talledex.UAU.Comp.GerPedidos
        Dim listaItemPedSIInfo As New List(Of Talledex.UAU.Repositorio.ItemPedSIInfo)
        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim transfCustoSiPedido As New Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido
        Dim listaItemPedSIInfoVincSi As New List(Of Talledex.UAU.Repositorio.ItemPedSIInfo)

        Try
            resultadoExecucao = New Comp.ResultadoExecucao

            ' listasi_vinculada is converted before the call, while infovinc_itens is converted
            ' inline as the third argument; both use ConverterInfoItemPedSi.
            listaItemPedSIInfoVincSi = ConverterInfoItemPedSi(request.listasi_vinculada)
            ' resultadoExecucao is passed into the business call and its Continua, Sucesso and
            ' Mensagem are read back afterwards to build the reply.
            listaItemPedSIInfo = gerPedidos.CriarListaTransfCustoPedido(request.codigo_empresa,
                                                                        request.codigo_obra,
                                                                        ConverterInfoItemPedSi(request.infovinc_itens),
                                                                        request.unidade_item,
                                                                        request.qtde_casas,
                                                                        listaItemPedSIInfoVincSi,
                                                                        resultadoExecucao)

            ' The three status fields are copied into a new ResultadoExecucao instead of attaching
            ' the instance passed to the business call.
            transfCustoSiPedido.ResultadoDaExecucao = New Comp.ResultadoExecucao()
            transfCustoSiPedido.ResultadoDaExecucao.Continua = resultadoExecucao.Continua
            transfCustoSiPedido.ResultadoDaExecucao.Sucesso = resultadoExecucao.Sucesso
            transfCustoSiPedido.ResultadoDaExecucao.Mensagem = resultadoExecucao.Mensagem

            ' The returned items are added to a new list; if the call returned Nothing, AddRange
            ' throws ArgumentNullException, which reaches the caller through the rethrow.
            transfCustoSiPedido.ListaVincSiItemPed = New List(Of Talledex.UAU.Repositorio.ItemPedSIInfo)
            transfCustoSiPedido.ListaVincSiItemPed.AddRange(listaItemPedSIInfo)

            Return transfCustoSiPedido
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace, leaving
            ' error handling to CriarListaTransfCustoPedido.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queries contract items by company and contract and serializes only the first table of the
    ''' resulting dataset; any other tables are dropped.
    ''' </summary>
    <Route("ConsultarItensContrato")>
    Public Function ConsultarItensContrato(request As ConsultarItensContratoRequest) As IHttpActionResult
        Dim gerContratos As New Talledex.UAU.Comp.GerContratos

        Try

            Return Utilitarios.RetornaDataTableJson(gerContratos.ConsultarItensContratoPorEmpresaContrato(request.codigo_empresa,
                                                                                                          request.contrato).GetDataSet.Tables(0))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' CInt converts codigo_empresa before the query; a value it cannot convert throws and is
    ''' answered through the catch.
    ''' </summary>
    <Route("ObterServico")>
    Public Function ObterServico(request As ObterServicoRequest) As IHttpActionResult
        Dim gpPedidos As New Comp.GerPedidos
        Try
            Return Ok(gpPedidos.ObterServicoPedido(CInt(request.codigo_empresa),
                                                  request.codigo_obra,
                                                  request.filtro))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Queries pending SI rows through GerPlanejamento.ConsultarSiPend using eight request fields
    ''' plus fixed literal arguments, and returns the rows as dataset JSON.
    ''' </summary>
    <Route("BuscarSiPend")>
    Public Function BuscarSiPend(request As BuscarSiPendRequest) As IHttpActionResult
        Try

            ' A zero contract or product is replaced with -9 before the query; for example
            ' contrato = 0 reaches ConsultarSiPend as -9, while contrato = 5 passes unchanged.
            If request.contrato = 0 Then
                request.contrato = -9
            End If
            If request.produto = 0 Then
                request.produto = -9
            End If

            Dim gerPlanejamento As New Talledex.UAU.Comp.GerPlanejamento
            Dim lista_itens_sipend As New UAUADODB.Recordset

            ' Only the request fields vary; the remaining arguments, including the Equal operand,
            ' are the same on every call.
            Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerPlanejamento.ConsultarSiPend(request.codigo_empresa,
                                                                                                                        request.codigo_obra,
                                                                                                                        request.contrato,
                                                                                                                        request.produto,
                                                                                                                        request.item,
                                                                                                                        request.mes_pl,
                                                                                                                        request.servico,
                                                                                                                        request.insumo,
                                                                                                                        0,
                                                                                                                        "E",
                                                                                                                        3,
                                                                                                                        0,
                                                                                                                        True,
                                                                                                                        True,
                                                                                                                        UAU.DAL.WhereParameter.Operand.Equal,
                                                                                                                        "",
                                                                                                                        0,
                                                                                                                        False,
                                                                                                                        "")))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Runs the ConsultarSiPend overload with ten arguments, choosing where servico and insumo go
    ''' by byttipo_consulta, and returns the recordset as dataset JSON.
    ''' </summary>
    <Route("BuscarSiPendLike")>
    Public Function BuscarSiPendLike(request As BuscarSiPendLikeRequest) As IHttpActionResult
        Dim gerPlanejamento As Comp.GerPlanejamento
        Dim lista_itens_sipend As UAUADODB.Recordset = Nothing

        Try

            gerPlanejamento = New Comp.GerPlanejamento

            ' With "0", servico is the fourth and insumo the sixth argument; with "1", servico
            ' moves to the fifth and insumo to the seventh, the other of each pair being an empty
            ' string.
            Select Case request.byttipo_consulta
                Case "0"
                    lista_itens_sipend = gerPlanejamento.ConsultarSiPend(request.codigo_empresa,
                                                                             request.codigo_obra,
                                                                             request.mes,
                                                                             request.servico,
                                                                             "",
                                                                             request.insumo,
                                                                             "",
                                                                             request.g1_g2,
                                                                             request.campos_ret,
                                                                             0)
                Case "1"
                    lista_itens_sipend = gerPlanejamento.ConsultarSiPend(request.codigo_empresa,
                                                                             request.codigo_obra,
                                                                             request.mes,
                                                                             "",
                                                                             request.servico,
                                                                             "",
                                                                             request.insumo,
                                                                             request.g1_g2,
                                                                             request.campos_ret,
                                                                             0)
            End Select

            ' Any byttipo_consulta other than "0" or "1" matches no case, so lista_itens_sipend is
            ' still Nothing when it reaches RetornaDataSet.
            Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(lista_itens_sipend))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Queries composition inputs through GerPlanejamento.ConsultarCompIns with eight request
    ''' fields and three fixed flags (False, True, True), returning the result as dataset JSON.
    ''' </summary>
    <Route("BuscarCompIns")>
    Public Function BuscarCompIns(request As BuscarCompInsRequest) As IHttpActionResult
        Try

            Dim gerPlanejamento As New Talledex.UAU.Comp.GerPlanejamento
            Dim lista_compIns = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerPlanejamento.ConsultarCompIns(request.codigo_empresa,
                                                                                                        request.codigo_obra,
                                                                                                        request.mes_pl,
                                                                                                        request.servico,
                                                                                                        request.item,
                                                                                                        request.contrato,
                                                                                                        request.produto,
                                                                                                        request.insumo,
                                                                                                        False,
                                                                                                        True,
                                                                                                        True))

            Return Utilitarios.RetornaDataSetJson(lista_compIns)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try


    End Function
    ''' <summary>
    ''' Takes no input and lists general inputs with status Comp.EnumStatus.Ativo, with the
    ''' remaining filter arguments fixed as False, empty strings and 0, returned as dataset JSON.
    ''' </summary>
    <Route("BuscarInsumosGeral")>
    Public Function BuscarInsumosGeral() As IHttpActionResult
        Try
            Dim gerInsumosGeral As New Talledex.UAU.Comp.GerInsumosGeral

            Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(gerInsumosGeral.ConsultarInsumosGeral(Comp.EnumStatus.Ativo,
                                                                                                                         False,
                                                                                                                         False,
                                                                                                                         False,
                                                                                                                         False,
                                                                                                                         "",
                                                                                                                         0,
                                                                                                                         "",
                                                                                                                         "").DefaultView))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
End Class
End Namespace
