Imports System.Web.Http
Imports System.Web.Http.Description
Imports UAUApi.Models
Imports System.Net.Http
Imports System.Web.Http.Results
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp
Imports System.Web

Namespace DocumentosDigitais
<IntegracaoWebhook>
<RoutePrefix("api/v{version:apiVersion}/DocumentosDigitais")>
Public Class DocumentosDigitaisController
    Inherits ApiController


    ''' <summary>
    ''' Retorno do consentimento da DocuSign
    ''' </summary>
    ''' <param name="code">Código retornado pela DocuSign</param>
    ''' <remarks>Esse é o trecho configurado no painel admini da docusign como quando o usuário concede a permissão na docusgin, ele é retornado para essa URL do UAU</remarks>
    <HttpGet>
    <Integracao>
    <AllowAnonymous>
    <Route("DocuSignConsentimento")>
    Public Function DocuSignConsentimento(ByVal code As String) As IHttpActionResult
        Try
            Dim resultado = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign.IConfiguracao)().RealizarConsentimento(code)
            If resultado Then
                Return Ok()
            Else
                Return ResponseHandler.BadRequest("Não foi possível realizar o consentimento por falta de informações.")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Atualiza o status do envelope na DocuSign
    ''' </summary>
    <Integracao>
    <AllowAnonymous>
    <Route("DocuSignEnvelopeStatus")>
    Public Function DocuSignEnvelopeStatus() As IHttpActionResult
        Try

            Dim Body = Me.Request.Content.ReadAsStringAsync().Result

            If String.IsNullOrEmpty(Body) Then
                Return ResponseHandler.BadRequest("Não veio nenhum valor no body")
            End If

            Dim resultado = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign.IEnvelopes)().AtualizarEnvelopeStatus(Body)
            If resultado Then
                Return Ok()
            Else
                Return ResponseHandler.BadRequest("Não foi possível atualizar os valores")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Redireciona para a página INF do Assine OnLine para configuração do template
    ''' </summary>
    ''' <param name="id">Guid do template</param>
    <HttpGet>
    <Integracao>
    <AllowAnonymous>
    <Route("AssineOnLineConfigTemplate")>
    Public Function AssineOnLineConfigTemplate(ByVal id As String) As IHttpActionResult
        Try
            Dim resultado = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline.IEnvelopes)().CriarEnvelopeAtualizar(id)
            If resultado Then

                Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao()
                resultadoExecucao.AddMensagem("Enviado com sucesso!")
                resultadoExecucao.Sucesso = True
                Return ResponseHandler.OkResultadoExecusao(resultadoExecucao)
            Else
                Return ResponseHandler.BadRequest("Não foi possível realizar o consentimento por falta de informações.")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o status do envelope da ClickSign
    ''' </summary>
    <AllowAnonymous>
    <Route("ClicksignEnvelopeStatus")>
    Public Function ClicksignEnvelopeStatus() As IHttpActionResult
        Try
            Dim iEnvelopeService = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes)()
            Dim Body = Me.Request.Content.ReadAsStringAsync().Result
            Dim [Event] = Me.Request.Headers().Where(Function(x) x.Key = "Event").FirstOrDefault().Value?.FirstOrDefault()
            Dim ContentHmac = Me.Request.Headers().Where(Function(x) x.Key = "Content-Hmac").FirstOrDefault().Value?.FirstOrDefault()
            Dim IP = Me.Request.Headers().Where(Function(x) x.Key = "X-Forwarded-For").FirstOrDefault().Value?.FirstOrDefault()
            If String.IsNullOrEmpty(Body) Then
                Return ResponseHandler.BadRequest("Não veio nenhum valor no body")
            End If
            If Not iEnvelopeService.ValidarHMAC(Body, ContentHmac) Then
                Return ResponseHandler.BadRequest("HMAC inválido!")
            End If

            If Not iEnvelopeService.ValidarIP(IP) Then
                Return ResponseHandler.BadRequest("IP inválido!")
            End If

            If Not iEnvelopeService.ValidarEvento([Event]) Then
                'Nós não verificamos esses eventos, porém a Clicksign fica tentando atualizar nosso webhook toda hora com esse evento e tudo mais, então para confirmar para eles que foi tudo recebido e processado, devolvemos um HTTP 200 OK.
                Return Ok()
            End If

            Dim resultado = iEnvelopeService.AtualizarEnvelopeStatus(Body, [Event])
            If resultado Then
                Return Ok()
            Else
                Return ResponseHandler.BadRequest("Não foi possível atualizar os valores")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o status de um envelope do Assine online buscando os dados no proprio Assine Online
    ''' </summary>
    ''' <param name="request">Objects DTO com informações recebidas para atualização</param>
    <AllowAnonymous>
    <Route("AssineOnlineUpdateStatus")>
    Public Function AssineOnlineUpdateStatus(request As Models.DocumentosDigitais.AssineOnlineUpdateStatusRequest) As IHttpActionResult
        Try
            Dim appService = New Talledex.UAU.Geral.AppService.DocumentosDigitais.AssineOnline.EnvelopesService()
            Dim resposta = appService.AtualizarStatusEnvelopePorNumExterno(CStr(request.idworkflow), CByte(request.actualStatus))
            If resposta Then
                Return Ok()
            Else
                Return BadRequest("O workflow X não foi encontrado no sistma UAU")
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
End Class
End Namespace
