' Exposes anonymous webhook endpoints. Two of them answer connectivity checks: one echoes the
' given address, and the other also opens and closes the configured API database connection.
' ConfirmarRecebimentoOrdemCompra decodes a Base64 token into key=value pairs, accepts or refuses
' a purchase order through GerCotacao and answers with HTML. AtualizarPedidoRec checks the
' card-integration setting, then asks for a fresh status of a receipt order only when one of its
' records is pending. AtualizarRecebimentoPix records an event and hands the notification to a
' service built by FabricaServicos; apart from the order confirmation, exceptions become
' ResponseHandler.ServerError results.
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Http
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Gerenciadores
Imports UAUApi.Models.Webhook
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic.ApplicationServices
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Injector.Clientes
Imports UAUApi.Models

Namespace Webhook
<RoutePrefix("api/v{version:apiVersion}/Webhook")>
<IntegracaoWebhook>
Public Class WebhookController
    Inherits System.Web.Http.ApiController

    '''<summary>Requisição padrão para testar a integração com webhook.</summary>
    <Route("ExecutarValidacaoChamadaWebApi")>
    <AllowAnonymous>
    Public Function ExecutarValidacaoChamadaWebApi(request As TestarWebApiRequest) As IHttpActionResult

        ' A missing body leaves request as Nothing, so reading EnderecoApi throws and the catch
        ' turns it into a server error.
        Try
            Dim response As New TestarWebApiResponse()
            response.Sucesso = True
            response.EnderecoApi = request.EnderecoApi

            Return Ok(response)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    '''<summary>Conecta na API e no Banco de dados.</summary>
    <Route("ExecutarValidacaoCompletaWebApi")>
    <AllowAnonymous>
    Public Function ExecutarValidacaoCompletaWebApi(request As TestarWebApiRequest) As IHttpActionResult

        Try
            Dim response As New TestarWebApiResponse()

            response.EnderecoApi = request.EnderecoApi

            ' The name and server are copied before opening, but if opening fails the catch
            ' returns a server error instead, so they reach the caller only together with Sucesso
            ' = True.
            Dim connection As StringConnectionUau = UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.API)
            response.NomeBanco = connection.nomeBdUau
            response.NomeServidor = connection.servidorBdUau

            ' The connection is closed straight away; opening it only proves that the server and
            ' database are reachable with these settings.
            Dim _conn = UAUADODBUtil.OPENSqlConnection(connection)
            _conn.Close()

            response.Sucesso = True

            Return Me.Ok(response)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <HttpGet>
    <AllowAnonymous>
    <Integracao>
    <Route("ConfirmarRecebimentoOrdemCompra/{token}")>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConfirmarRecebimentoOrdemCompra(ByVal token As String) As HttpResponseMessage
        ' A new HttpResponseMessage starts with status 200, and no branch below changes it, so
        ' even invalid data is reported as 200 with an HTML message.
        Dim response As New HttpResponseMessage()
        Dim GerConfiguracoesUAU As New GerConfiguracoesUAU()

        Dim Resultado As New Talledex.UAU.Comp.ResultadoExecucao()
        Try

            ' The token is Base64 of UTF-8 text such as
            ' "Empresa=1&Obra=A1&OrdemCompra=250&tipoResposta=2". Invalid Base64 throws here and
            ' reaches the rethrow below.
            Dim param As List(Of String) = Encoding.UTF8.GetString(Convert.FromBase64String(token)).Split("&").ToList
            Dim Empresa As Short = 0
            Dim Obra As String = ""
            Dim OrdemCompra As Integer = 0
            ' Defaults to 1 (accept) when the token has no tipoResposta pair. Key matching is
            ' case-sensitive, so this key must start with a lowercase t while the others are
            ' capitalised.
            Dim TipoResposta As Byte = 1 ''1-Aceitar | 2-Recusar
            Dim GerCotacao As New GerCotacao

            For Each item As String In param
                ' Only the second piece after splitting is read. A pair whose key matches but has
                ' no "=" throws on item1(1), a non-numeric number value throws on conversion, and
                ' a repeated key keeps its last value.
                Dim item1 As String() = item.Split("=")
                If item1(0) = "Empresa" Then
                    Empresa = CShort(item1(1))
                End If
                If item1(0) = "Obra" Then
                    Obra = item1(1)
                End If
                If item1(0) = "OrdemCompra" Then
                    OrdemCompra = CInt(item1(1))
                End If
                If item1(0) = "tipoResposta" Then
                    TipoResposta = CByte(item1(1))
                End If
            Next

            ' All three keys are required. For example, Empresa=0 or a missing Obra skips the
            ' update and returns the invalid-data message.
            If Empresa > 0 AndAlso Obra <> "" AndAlso OrdemCompra > 0 Then
                Resultado = GerCotacao.AtualizarOrdemDeCompra(Empresa, Obra, OrdemCompra, "", "",
                                                              TipoResposta, "")

                ' Wraps the result message in the start of an HTML page. It is sent only when the
                ' update fails, and then it sits inside an h2 element.
                Dim Status As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN""> <html> " _
                                   & vbCrLf & " <head> " _
                                   & vbCrLf & " <META http-equiv=Content-Type content=""text/html; charset=utf-8"">" _
                                   & vbCrLf & " <META content=""MSHTML 6.00.2716.2200"" name=GENERATOR> " _
                                   & vbCrLf & " <STYLE></STYLE> " _
                                   & vbCrLf & " </head> " _
                                   & vbCrLf & " <body bgcolor=""#FFFFFF"" text=""#000000""> " _
                                   & vbCrLf & " <p >" & Resultado.Mensagem & "</p>"
                ' On success the text depends only on TipoResposta: 1 gives the accepted message
                ' and any other value gives the refused one.
                If Resultado.Sucesso = True Then
                    If TipoResposta = 1 Then
                        response.Content = New StringContent("<h2> Ordem de compra aceita. </h2>")
                    Else
                        response.Content = New StringContent("<h2> Ordem de compra recusada. </h2>")
                    End If
                Else
                    response.Content = New StringContent($"<h2> {Status} </h2>")
                End If
            Else
                response.Content = New StringContent("<h2> Dados da ordem de compra inválidos. </h2>")
            End If

            ' Every branch above assigns Content, so it is never Nothing here and the HTML media
            ' type applies to all three replies.
            response.Content.Headers.ContentType = New System.Net.Http.Headers.MediaTypeHeaderValue("text/html")

            Return response

        Catch ex As Exception
            ' Rethrows with the original stack, so unlike the other actions the failure goes to
            ' Web API's own error handling, not ResponseHandler.
            Throw
        End Try
    End Function

    <AllowAnonymous>
    <Route("AtualizarPedidoRec")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function AtualizarPedidoRec(<FromUri> request As AtualizarPedidoRecRequest) As IHttpActionResult
        Dim GerConfiguracoesUAU As New GerConfiguracoesUAU()
        Dim _pedidos As New PedidosRecebimento
        Dim _gerPedido As New GerPedidoRecebimentoCartao
        Dim _Deletar As Boolean = False
        Dim _resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Try
            ' A missing PedidoId returns 400 before any configuration or database access.
            If IsNothing(request.PedidoId) Then
                Return ResponseHandler.BadRequest("O número do pedido de recebimento não foi informado.", "")
            End If

            ' An empty card-integration URL setting blocks the request, because the status query
            ' below depends on that integration.
            If GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbCrLf &
                                                  "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.", "")
            End If

            _pedidos = _gerPedido.BuscarPedidoRecebimentoPorNumeroDaNTK(request.PedidoId)
            ' EOF right after the lookup means no record matches the number.
            If _pedidos.DefaultView.EOF Then
                Return ResponseHandler.BadRequest("O pedido de recebimento " & request.PedidoId & " não está cadastrado no UAU.", "")
            End If
            ' Scans until the first record with pending status; _Deletar then means at least one
            ' pending record exists.
            While Not _pedidos.DefaultView.EOF()
                If _pedidos.Status_pr = StatusPedidoRecebimento.pendente Then
                    _Deletar = True
                    Exit While
                End If
                _pedidos.DefaultView.MoveNext()
            End While

            If _Deletar Then
                ' Rewinds, so the number, company, work and user sent to the status query come
                ' from the first record, which need not be the pending one found above.
                _pedidos.DefaultView.MoveFirst()
                _resultado = _gerPedido.ConsultaStatusPedidoRecebimento(
                    CStr(_pedidos.NumPedido_pr),
                    _pedidos.Empresa_pr, _pedidos.Obra_pr, _pedidos.UsrCad_pr)

                ' The query result decides the reply: 200 with its message, or 400 with the
                ' message after a fixed prefix.
                If _resultado.Sucesso Then
                    Return Me.Ok(_resultado.Mensagem)
                Else
                    Return ResponseHandler.BadRequest("O pedido não foi atualizado!" & vbCrLf & _resultado.Mensagem, "")
                End If
            Else
                Return ResponseHandler.BadRequest("Todas as parcelas do pedido de nº " & request.PedidoId & " estão com status diferente de 0 - Em aberto", "")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    '''<summary>Atualiza um recebimento de PIX a partir de uma notificação.</summary>
    <AllowAnonymous>
    <Integracao>
    <Route("AtualizarRecebimentoPix")>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Models.Webhook.PixNotificacaoRecebimentoItauRequest)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function AtualizarRecebimentoPix(request As PixNotificacaoRecebimentoItauRequest) As IHttpActionResult

        ' Built outside the Try, so a failure to create the service is not turned into a
        ' ResponseHandler error by this method.
        Dim GerReceberCobrancaNotificada As IReceberCobrancaNotificada =
            FabricaServicos.CriarInstanciaObjeto(Of IReceberCobrancaNotificada)()

        Try
            'Preenche a tabela Eventos informando a chegada de uma nova notificação.
            Dim _gerEventos As New GerEventos
            Dim _eventosInfo As New EventosInfo
            _eventosInfo.Chave_ev = "API"
            _eventosInfo.Objeto_ev = "Webhook"
            _eventosInfo.Evento_ev = "Recebimento PIX"
            _eventosInfo.Descricao_ev = $"Recebimento cobrança pix. Retorno webhook. Txid = {request.txtId}"
            _eventosInfo.Origem_ev = "API"
            ' Date and time are stored separately; Data_ev drops the time of day.
            _eventosInfo.Data_ev = DateAndTime.Now.Date
            ' Formatting and parsing back keeps only hours, minutes and seconds, so fractions of a
            ' second are dropped.
            _eventosInfo.Hora_ev = CDate(Date.Now.ToString("HH:mm:ss"))
            ' The event is written before the notification is processed, so it is recorded even if
            ' processing then throws.
            _gerEventos.InserirEventos(_eventosInfo)

            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim response As New ResponseNotificacaoPix()
            resultado.AddMensagem("Messagem recebida com sucesso.")

            resultado.AddMensagem("Teste do webhook do ITAU.")

            ' All handling of the PIX notification happens in the service; any exception it raises
            ' becomes a server error below.
            GerReceberCobrancaNotificada.RealizarRecebimentoCobrancaNotificadaWebHook(request)

            resultado.Sucesso = True
            ' Replies 200 with the received notification itself; resultado and response are not
            ' sent back.
            Return Me.Ok(request)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
End Class

''' <summary>
''' Declares one public parameterless method whose body is empty.
''' </summary>
Public Class clsSSLTeste

    Public Sub Validacao()

    End Sub

End Class
End Namespace
