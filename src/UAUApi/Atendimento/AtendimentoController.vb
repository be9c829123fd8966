' Exposes an HTTP API over atendimento records and pendência tasks. Each action builds its own
' Ger* manager objects, calls one business method and shapes the result, so nothing is kept
' between calls. Read actions pass the manager's result through MetodosGerais.RetornaDataSet and
' then Utilitarios.RetornaDataSetJson. Write actions first copy request fields into Info objects,
' and GravarAtendimento and GerarPendencia validate them before saving. Three automatic-generation
' actions share one follow-up: reload the new atendimento by key and, when its status is 1 and an
' evaluation HTML comes back, e-mail it. Most exceptions become ResponseHandler.ServerError, while
' validation failures become BadRequest or a ResultadoExecucao with Sucesso False.
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Categoria
Imports Talledex.UAU.Comp.Prospects
Imports Talledex.UAU.Comp.GerAtendimento
Imports Talledex.UAU.Comp.GerPendencia
Imports UAUApi.Security
Imports System.Web.Http
Imports UAUApi.Models.Atendimento
Imports System.Net
Imports UAUApi.Models
Imports Swashbuckle.Swagger.Annotations

Namespace Atendimento
    ''' <summary>
    ''' Every route below is prefixed with api/v{version}/Atendimento, with the version bound
    ''' through the apiVersion route constraint, so for version 1 the first action answers at
    ''' api/v1/Atendimento/ConsultarPendenciasUsuarioDestino.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Atendimento")>
    Public Class AtendimentoController
        Inherits System.Web.Http.ApiController

        Private eStatusPendencia As GerPendencia.StatusPendencia
        Private eStatusAtendimento As GerAtendimento.StatusAtendimento

#Region "Atendimento Automático"

        ''' <summary>
        ''' This action has no HTTP verb attribute and a name that starts with no verb. Web API
        ''' therefore accepts it through POST only, as it does every action named this way in the
        ''' controller. The user always comes from AutenticadorHandler, never from the request.
        ''' </summary>
        <Route("ConsultarPendenciasUsuarioDestino")>
        Public Function ConsultarPendenciasUsuarioDestino() As IHttpActionResult
            Try
                ' Both date filters are Nothing here, so unlike
                ' ConsultarPendenciasUsuarioLogadoPorData the query is not narrowed by date. The
                ' manager's result is wrapped in a DataSet with the label "Pendencia" and then
                ' serialized as the JSON response.
                Return Utilitarios.RetornaDataSetJson(
                    MetodosGerais.RetornaDataSet(
                    New GerPendencia().ConsultarPendenciasUsuarioLogado(AutenticadorHandler.UsuarioAutenticado, Nothing, Nothing), "Pendencia"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarPendenciasUsuarioLogadoPorData")>
        Public Function ConsultarPendenciasUsuarioLogadoPorData(request As UAUApi.Models.Atendimento.ConsultarPendenciasUsuarioLogadoPorDataRequest) As IHttpActionResult
            Try
                ' This runs the same query as ConsultarPendenciasUsuarioDestino but narrows it by
                ' request.data_ini and request.data_fim. The user still comes from the
                ' authenticated caller, not from the request body.
                Return Utilitarios.RetornaDataSetJson(
                    MetodosGerais.RetornaDataSet(
                    New GerPendencia().ConsultarPendenciasUsuarioLogado(AutenticadorHandler.UsuarioAutenticado, request.data_ini, request.data_fim), "Pendencia"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Generates an automatic atendimento for a bank slip identified by banco and seu_numero,
        ''' then may e-mail an evaluation. The Ok result carries no body, so this action does not
        ''' return the generated atendimento number to the caller.
        ''' </summary>
        <Route("GravarAtendimentoAuto")>
        Public Function GravarAtendimentoAuto(request As UAUApi.Models.Atendimento.GravarAtendimentoAutoRequest) As IHttpActionResult
            Dim numatend As Long
            Dim GerAtendimentoAuto As New GerAtendimentoAuto
            Dim dadosComplementares As New DadosComplementaresAtendimento
            Dim oGerBoleto As New Boletos.GerBoleto
            Dim vEmp As String = ""
            Dim vObra As String = ""
            Dim vNumVen As String = ""
            Dim vComent As String = ""

            Dim oAvaliacaoAtendimento As New Talledex.UAU.WUI.avaliacaoAtendimento.AvaliacaoAtendimento
            Dim oGerAtendimento As New GerAtendimento
            Dim oAtendimento As New Talledex.UAU.Repositorio.Atendimento

            Try

                ' vEmp, vObra and vNumVen start as empty strings and are handed to the slip
                ' lookup. They are copied into dadosComplementares right after the call, so
                ' whatever they hold then becomes the empresa, obra and venda of the new
                ' atendimento.
                GerAtendimentoAuto.ConsultaEmpObraNumVendaPorChaveBol(request.banco, request.seu_numero, vEmp, vObra, vNumVen)
                dadosComplementares.usuarioLogado = AutenticadorHandler.UsuarioAutenticado()
                ' Coment is set here to the still-empty vComent. Each Case branch below overwrites
                ' it with the comment built for that slip type.
                dadosComplementares.Coment = vComent
                dadosComplementares.Emp = vEmp
                dadosComplementares.Obra = vObra
                dadosComplementares.Ven = vNumVen

                ' Only the two listed slip types generate anything. For any other tipo_bol value,
                ' numatend keeps its default of 0 and the key lookup below runs with 0.
                Select Case request.tipo_bol
                    Case tPostBoletosGeradosTipo.Bancaria
                        ' The slip key is joined as "banco|seu_numero", so banco 7 and seu_numero
                        ' 55 give "7|55". This branch passes 1 as the second argument and the
                        ' PrimeiraVia branch passes 2. vComent is copied into Coment after the
                        ' call.
                        oGerBoleto.MontaChaveEcomentarioBoleto(request.banco & "|" & request.seu_numero, 1, "", vComent, "")
                        dadosComplementares.Coment = vComent
                        dadosComplementares.acao = Comp.Enumeradores.AcaoAtendimento.boleto

                        ' The acao set just above is also the key that ConsultaAcaoConfig uses
                        ' further down. It therefore decides which configured user receives the
                        ' evaluation e-mail for this slip.
                        numatend = GerAtendimentoAuto.GerarAtendimentoAuto(dadosComplementares)
                    Case tPostBoletosGeradosTipo.PrimeiraVia
                        oGerBoleto.MontaChaveEcomentarioBoleto(request.banco & "|" & request.seu_numero, 2, "", vComent, "")
                        dadosComplementares.Coment = vComent
                        dadosComplementares.acao = Comp.Enumeradores.AcaoAtendimento.segViaBoleto

                        numatend = GerAtendimentoAuto.GerarAtendimentoAuto(dadosComplementares)
                End Select

                ' The new record is reloaded by its number so that its stored status can be
                ' checked. The e-mail step below runs only when this lookup returns a row.
                oAtendimento = oGerAtendimento.ConsultarAtendimentoPorChave(numatend)

                If oAtendimento.RowCount > 0 Then

                    ' Only status 1 leads to an evaluation. PreencherAvaliacaoAtendimento, called
                    ' with 0 as its second argument, returns the HTML body, and an empty string
                    ' means no e-mail is sent.
                    If oAtendimento.Status_atd = 1 Then

                        Dim msgHTML As String = oAvaliacaoAtendimento.PreencherAvaliacaoAtendimento(numatend, 0)

                        If Len(msgHTML) > 0 Then

                            Dim oConfigAtendimentoAutomatico As New ConfigAtendimentoAutomatico
                            ' The New instance is replaced by the lookup result. The e-mail is
                            ' sent only when a configuration row exists for this acao and its
                            ' UsrResp_caa is not empty.
                            oConfigAtendimentoAutomatico = GerAtendimentoAuto.ConsultaAcaoConfig(dadosComplementares.acao)

                            If oConfigAtendimentoAutomatico.RowCount > 0 AndAlso oConfigAtendimentoAutomatico.UsrResp_caa.ToString <> "" Then
                                oGerAtendimento.GerarEmailAvaliacaoAtendimento(numatend, oConfigAtendimentoAutomatico.UsrResp_caa.ToString, msgHTML)
                            End If

                        End If

                    End If

                End If

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' These assignments run on every exit, including the Ok return inside Try and the
                ' ServerError path from Catch.
                GerAtendimentoAuto = Nothing
                oGerBoleto = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Generates an automatic atendimento from empresa, obra, venda and comment taken directly
        ''' from the request rather than from a bank slip. It then applies the same evaluation
        ''' e-mail step as GravarAtendimentoAuto.
        ''' </summary>
        <Route("GravarAtendimentoAutomatico")>
        Public Function GravarAtendimentoAutomatico(request As UAUApi.Models.Atendimento.GravarAtendimentoAutomaticoRequest) As IHttpActionResult
            Dim oGerAtendimentoAuto As New GerAtendimentoAuto
            Dim oGerVenda As New GerVenda
            Dim oAvaliacaoAtendimento As New Talledex.UAU.WUI.avaliacaoAtendimento.AvaliacaoAtendimento
            Dim dadosComplementares As New DadosComplementaresAtendimento
            Dim oGerAtendimento As New GerAtendimento
            Dim numAtendimento As Integer
            Dim oAtendimento As New Talledex.UAU.Repositorio.Atendimento

            Try
                dadosComplementares.acao = request.acao_atendimento
                ' usuarioLogado is left empty here, whereas GravarAtendimentoAuto fills it from
                ' the authenticated caller.
                dadosComplementares.usuarioLogado = ""
                dadosComplementares.Coment = request.comentario
                ' CInt throws for a non-numeric empresa, and the Catch turns that into a
                ' ServerError response before any atendimento is generated.
                dadosComplementares.Emp = CInt(request.empresa)
                dadosComplementares.Obra = request.obra
                dadosComplementares.Ven = request.numero_venda

                numAtendimento = oGerAtendimentoAuto.GerarAtendimentoAuto(dadosComplementares)

                oAtendimento = oGerAtendimento.ConsultarAtendimentoPorChave(numAtendimento)

                If oAtendimento.RowCount > 0 Then

                    If oAtendimento.Status_atd = 1 Then

                        Dim msgHTML As String = oAvaliacaoAtendimento.PreencherAvaliacaoAtendimento(numAtendimento, 0)

                        If Len(msgHTML) > 0 Then

                            Dim oConfigAtendimentoAutomatico As New ConfigAtendimentoAutomatico
                            ' The configuration is looked up by request.acao_atendimento, which is
                            ' the same value stored in dadosComplementares.acao above.
                            oConfigAtendimentoAutomatico = oGerAtendimentoAuto.ConsultaAcaoConfig(request.acao_atendimento)

                            If oConfigAtendimentoAutomatico.RowCount > 0 AndAlso oConfigAtendimentoAutomatico.UsrResp_caa.ToString <> "" Then
                                oGerAtendimento.GerarEmailAvaliacaoAtendimento(numAtendimento, oConfigAtendimentoAutomatico.UsrResp_caa.ToString, msgHTML)
                            End If

                        End If

                    End If

                End If

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                oGerAtendimentoAuto = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Stores an evaluation of an atendimento. The CInt and CByte conversions run first, so a
        ''' num_atend that is not an integer, or an avaliacao outside 0 to 255 such as 300, throws
        ''' and returns ServerError without saving anything.
        ''' </summary>
        <Route("GravarAvaliacaoAtendimento")>
        Public Function GravarAvaliacaoAtendimento(request As UAUApi.Models.Atendimento.GravarAvaliacaoAtendimentoRequest) As IHttpActionResult
            Dim oGerAtendimento As New GerAtendimento
            Try
                Dim avaliacaoInfo As New AvaliacaoAtendimentoInfo
                avaliacaoInfo.Num_aa = CInt(request.num_atend)
                avaliacaoInfo.Avaliacao_aa = CByte(request.avaliacao)
                avaliacaoInfo.Descr_aa = request.descricao
                ' DataCad_aa is the web server's local time at the moment of the request, not a
                ' value supplied by the caller.
                avaliacaoInfo.DataCad_aa = Now

                ' request.acao is passed unchanged to the manager alongside the filled Info
                ' object.
                oGerAtendimento.GravarAvaliacaoAtendimento(request.acao, avaliacaoInfo)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Returns the web atendimento configuration as an Info object, or Nothing when
        ''' ConsultarConfiguracao yields no row; GravarAtendimento turns Nothing into a BadRequest.
        ''' A null VisualizaAtendCategUauWeb_CfgAtdWeb column is reported as False, so callers can
        ''' read that field as a plain Boolean.
        ''' </summary>
        Friend Function ConsultarConfiguracaoAtendimentoUAUWEBInterno() As ConfigAtendimentoUAUWEBInfo
            Try
                Dim oGerAtendimento = New GerAtendimento
                Dim ConfigAtendimentoUAUWEB = New Talledex.UAU.Repositorio.ConfigAtendimentoUAUWEB
                ' The New repository instance created on the line above is replaced by the
                ' manager's result.
                ConfigAtendimentoUAUWEB = oGerAtendimento.ConsultarConfiguracao
                If ConfigAtendimentoUAUWEB.RowCount > 0 Then
                    Dim Resultado = ConfigAtendimentoUAUWEB.GetInfoData
                    If Resultado.IsColumnNull("VisualizaAtendCategUauWeb_CfgAtdWeb") Then
                        Resultado.VisualizaAtendCategUauWeb_CfgAtdWeb = False
                    End If
                    Return Resultado
                End If
                Return Nothing
            Catch ex As Exception
                ' Throw without an argument rethrows the original exception with its stack trace.
                ' The calling action's own Catch then decides the HTTP response.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta de Dados Básicos de Atendimentos
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarAtendimentoPorPessoa")> <SwaggerResponse(HttpStatusCode.OK, "Atendimento", Nothing)> <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAtendimentoPorPessoa([request] As UAUApi.Models.Atendimento.ConsultarAtendimentoPorPessoaRequest) As IHttpActionResult
            ' codigo_pessoa selects the person. The manager's table is passed through its
            ' DefaultView into the DataSet and then to JSON, the same shape most read actions here
            ' return.
            Dim oGerAtendimento = New GerAtendimento
            Try
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultarAtendimentoPorPessoa(request.codigo_pessoa).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Consulta de Dados Básicos de Atendimentos por Categorias UAU WEB
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarAtendimentoPorCategoriasUauWeb")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAtendimentoPorCategoriasUauWeb([request] As UAUApi.Models.Atendimento.ConsultarAtendimentoPorCategoriasUauWebRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Try
                ' This uses the same codigo_pessoa input and DataSet-to-JSON path as
                ' ConsultarAtendimentoPorPessoa, but calls ConsultarAtendimentoPorCategoriasUauWeb
                ' on the manager.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultarAtendimentoPorCategoriasUauWeb(request.codigo_pessoa).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta de Dados Básicos de Atendimentos
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarAtendimento")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAtendimento([request] As UAUApi.Models.Atendimento.ConsultarAtendimentoRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Try
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultarDadosAtendimento(request.codigo_atendimento).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta de Pendências por Número de Vínculo
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarPendenciasPorNumeroVinculo")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPendenciasPorNumeroVinculo(request As UAUApi.Models.Atendimento.ConsultarPendenciasPorNumeroVinculoRequest) As IHttpActionResult
            Try
                ' Only request.numero_vinculo comes from the request. The other three arguments
                ' are fixed at Nothing, Date.MinValue and 0.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(New GerPendencia().ConsultarPendencias(request.numero_vinculo, Nothing, Date.MinValue, 0)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta de Dados das Obsrvações de Pendências
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarPendenciaObservacao")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPendenciaObservacao(request As UAUApi.Models.Atendimento.ConsultarPendenciaObservacaoRequest) As IHttpActionResult
            Try
                ' Observations are keyed by pendência number, launch date and resolving user, the
                ' same three-part key that ConsultarPendencia and ConsultarObsPendPorChave use.
                ' The final argument is fixed at False.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(New GerPendencia().ConsultarPendenciaObservacao(request.numero_pendencia, request.dataquando_lancou, request.usuario_resolve, False).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <Route("ConsultarCategoriaAtendimentoWeb")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarCategoriaAtendimentoWeb(request As UAUApi.Models.Atendimento.ConsultarCategoriaAtendimentoWebRequest) As IHttpActionResult
            Try
                ' The type filter comes from request.tipo_atend, and the other two arguments are
                ' fixed at 0 and an empty string.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerAtendimento().ConsultarCategoriaEDescricaoWeb(request.tipo_atend, 0, "")))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta as configurações de serviço no CRM
        ''' </summary>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarConfiguracaoAtendimentoUAUWEB")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ConfigAtendimentoUAUWEBInfo))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarConfiguracaoAtendimentoUAUWEB() As IHttpActionResult
            Try
                ' Reuses the internal lookup and converts its Info object to the API model. Unlike
                ' GravarAtendimento, this action raises no BadRequest when the configuration is
                ' absent.
                Return Ok(Utilitarios.ConvertModelOrInfo(Of ConfigAtendimentoUAUWEBInfo)(ConsultarConfiguracaoAtendimentoUAUWEBInterno))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Creates an atendimento after several checks: empresa and obra must come together and
        ''' exist, produto and personalização must come together, and the category must have a
        ''' workflow. A missing responsible user, registering user or channel is filled from the web
        ''' configuration. The atendimento number is returned as the message of a ResultadoExecucao.
        ''' </summary>
        <Integracao>
        <Route("GravarAtendimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Net.Http.HttpResponseMessage))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarAtendimento([request] As UAUApi.Models.Atendimento.GravarAtendimentoRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Dim retorno = String.Empty
            Dim oAtendimento = New AtendimentoInfo
            ' resultado starts as a failure and is switched to success only after
            ' GravarAtendimento returns. The BadRequest paths return without using it.
            Dim resultado = New Comp.ResultadoExecucao() With {
                .Continua = False, .Sucesso = False
            }
            Try
                Dim Usuario = AutenticadorHandler.UsuarioAutenticado()

                ' Zero and the empty string count as not informed, so empresa 0 with obra "" is
                ' treated as no location at all rather than as an invalid pair.
                If request.atendimento.empresa_atd = 0 Then
                    request.atendimento.empresa_atd = Nothing
                End If

                If request.atendimento.obra_atd = "" Then
                    request.atendimento.obra_atd = Nothing
                End If

                ' The empty Then branch covers the case where neither empresa nor obra was given,
                ' which needs no check. Only a partial or complete pair goes on to validation.
                If request.atendimento.obra_atd Is Nothing AndAlso request.atendimento.empresa_atd Is Nothing Then
                Else

                    If request.atendimento.obra_atd Is Nothing OrElse request.atendimento.empresa_atd Is Nothing Then
                        Return ResponseHandler.BadRequest("Caso informe a empresa é obrigatório informar a obra e vice-versa.")
                    End If
                    Dim ObraBo = New Obras
                    ' With both present, the pair must match an Obras row by obra and empresa. For
                    ' example, empresa 3 with an obra code not registered under empresa 3 gives
                    ' RowCount 0 and a BadRequest.
                    ObraBo.LoadByPrimaryKey(request.atendimento.obra_atd, request.atendimento.empresa_atd.Value)

                    If ObraBo.RowCount = 0 Then
                        Return ResponseHandler.BadRequest("A empresa ou obra são inválidas!")
                    End If
                End If

                ' The same both-or-neither rule applies to produnid_atd and numper_atd, but no
                ' existence lookup follows it.
                If request.atendimento.produnid_atd Is Nothing AndAlso request.atendimento.numper_atd Is Nothing Then
                Else

                    If request.atendimento.produnid_atd Is Nothing OrElse request.atendimento.numper_atd Is Nothing Then
                        Return ResponseHandler.BadRequest("Caso informe o produto é necessário informar o número da personalização e vice-versa.")
                    End If
                End If
                ' The category must map to a vínculo that has a workflow. The helper returns 0
                ' otherwise, which stops the request before anything is saved.
                Dim NumVinculo As Integer = ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow(request.atendimento.codcateg_atd)
                If NumVinculo = 0 Then
                    Return ResponseHandler.BadRequest("A categoria informada não possui workflow cadastrado!")
                End If
                ' The workflow number is resolved from the vínculo plus the optional empresa and
                ' obra. It feeds both the due-date calculation and the save call below.
                Dim NumWorkFlow As Integer = ConsultarNumeroWorkFlowVinculado(NumVinculo, request.atendimento.empresa_atd, request.atendimento.obra_atd)
                Dim ConfigAtendimentoUAUWEB As ConfigAtendimentoUAUWEBInfo
                ' The configuration is loaded when any one of usrrespon_atd, usrcad_atd or
                ' numccm_atd is missing, and its absence is a BadRequest. When all three are
                ' supplied, ConfigAtendimentoUAUWEB is never assigned.
                If String.IsNullOrEmpty(request.atendimento.usrrespon_atd) Or String.IsNullOrEmpty(request.atendimento.usrcad_atd) Or request.atendimento.numccm_atd = 0 Then

                    ConfigAtendimentoUAUWEB = ConsultarConfiguracaoAtendimentoUAUWEBInterno()
                    If ConfigAtendimentoUAUWEB Is Nothing Then
                        Return ResponseHandler.BadRequest("Para gravar um atendimento é necessário que o serviço esteja configurado no CRM. CRM - Utilitários - Configurações de serviço")
                    End If
                End If
                With oAtendimento
                    ' An insert always starts from Num_atd 0.
                    .Num_atd = CInt(0)
                    .CodCateg_atd = request.atendimento.codcateg_atd
                    .Descr_atd = request.atendimento.descr_atd
                    ' This condition is the exact negation of the earlier one, so the Else branch
                    ' runs only when the configuration was loaded and checked. All three values
                    ' come either from the request or from the configuration, never a mix. For
                    ' example, a request with both users but numccm_atd 0 takes both users from
                    ' the configuration as well.
                    If (Not String.IsNullOrEmpty(request.atendimento.usrrespon_atd)) And (Not String.IsNullOrEmpty(request.atendimento.usrcad_atd)) And request.atendimento.numccm_atd <> 0 Then
                        .UsrRespon_atd = request.atendimento.usrrespon_atd
                        .UsrCad_atd = request.atendimento.usrcad_atd
                        .NumCcm_atd = request.atendimento.numccm_atd
                    Else
                        ' The configured responsible user fills both UsrRespon_atd and UsrCad_atd.
                        .UsrRespon_atd = ConfigAtendimentoUAUWEB.UsrResp_CfgAtdWeb
                        .UsrCad_atd = ConfigAtendimentoUAUWEB.UsrResp_CfgAtdWeb
                        .NumCcm_atd = ConfigAtendimentoUAUWEB.NumCanalComunicacao_CfgAtdWeb
                    End If

                    ' A new atendimento created here always starts with status 0.
                    .Status_atd = CByte(0)
                    .CodPes_atd = request.atendimento.codpes_atd
                    .RetorAten_atd = request.atendimento.retoraten_atd
                    ' The due date is computed from the vínculo and workflow resolved above, not
                    ' taken from the request.
                    .DataPrevista_atd = ConsultarDataPrevistaDeTerminoAtendimento(NumVinculo, NumWorkFlow)
                    .DataCad_atd = request.atendimento.datacad_atd
                    ' A missing reincidente_atd is stored as a database null rather than as a
                    ' default value.
                    If request.atendimento.reincidente_atd.HasValue Then
                        .Reincidente_atd = request.atendimento.reincidente_atd.Value
                    Else
                        .SetColumnNull(.ColumnNames.Reincidente_atd)
                    End If
                    ' A missing tipo_atd and the value 255 are both stored as null. Any other
                    ' value is written as given.
                    If IsNothing(request.atendimento.tipo_atd) Then
                        .SetColumnNull(.ColumnNames.Tipo_atd)
                    ElseIf request.atendimento.tipo_atd <> 255 Then
                        .Tipo_atd = request.atendimento.tipo_atd
                    Else
                        .SetColumnNull(.ColumnNames.Tipo_atd)
                    End If
                    ' Location columns are written only when empresa is present, and the earlier
                    ' check guarantees obra is then present too. Produto and personalização are
                    ' kept only when both are non-null and non-zero; for example, produnid 5 with
                    ' numper 0 nulls both.
                    If request.atendimento.empresa_atd IsNot Nothing Then
                        .Empresa_atd = request.atendimento.empresa_atd
                        .Obra_atd = request.atendimento.obra_atd
                        If request.atendimento.produnid_atd IsNot Nothing AndAlso Not request.atendimento.produnid_atd = 0 AndAlso request.atendimento.numper_atd IsNot Nothing AndAlso Not request.atendimento.numper_atd = 0 Then
                            .ProdUnid_atd = If(IsNothing(request.atendimento.produnid_atd), 0, request.atendimento.produnid_atd)
                            .NumPer_atd = If(IsNothing(request.atendimento.numper_atd), 0, request.atendimento.numper_atd)
                        Else
                            .SetColumnNull(.ColumnNames.ProdUnid_atd)
                            .SetColumnNull(.ColumnNames.NumPer_atd)
                        End If
                    Else

                        ' Without empresa, all four location columns are nulled, including any
                        ' produto and personalização sent in the request.
                        .SetColumnNull(.ColumnNames.Empresa_atd)
                        .SetColumnNull(.ColumnNames.Obra_atd)
                        .SetColumnNull(.ColumnNames.ProdUnid_atd)
                        .SetColumnNull(.ColumnNames.NumPer_atd)
                    End If

                    ' When vlrmaoobra_atd has no value, the column is not touched at all.
                    If request.atendimento.vlrmaoobra_atd.HasValue Then
                        .VlrMaoObra_atd = request.atendimento.vlrmaoobra_atd.Value
                    End If
                End With
                ' The manager's field validation returns an empty string when the record passes
                ' and a message otherwise. That message goes back through the controller's own
                ' BadRequest rather than ResponseHandler.BadRequest.
                retorno = oGerAtendimento.ValidaCamposAtendimento(oAtendimento)

                If retorno <> "" Then Return Me.BadRequest(retorno)

                ' Inserts the record with the vínculo and workflow resolved above, the person,
                ' responsible user and category from the record, and 0 and False as fixed
                ' arguments. The Num_atd read from oAtendimento afterwards becomes the response
                ' message.
                oGerAtendimento.GravarAtendimento(Comp.Enumeradores.AcaoRegistro.Inserir, oAtendimento, NumVinculo, NumWorkFlow, oAtendimento.CodPes_atd, 0, oAtendimento.UsrRespon_atd, oAtendimento.CodCateg_atd, False)
                resultado.AddMensagem(oAtendimento.Num_atd)
                resultado.Continua = True
                resultado.Sucesso = True
                Return ResponseHandler.OkResultadoExecusao(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' The Finally runs on every path, including the early BadRequest returns.
                oGerAtendimento = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Vincular anexo ao atendimento
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("VincularArquivoAoAtendimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Anexo vinculado com sucesso!", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function VincularArquivoAoAtendimento(ByVal request As UAUApi.Models.Atendimento.VincularArquivoAoAtendimentoRequest) As IHttpActionResult
            Dim gerConfiguracao As New GerConfiguracoesUAU
            Dim oGerAtendimento As New GerAtendimento
            Try
                ' The file content, its name, the atendimento number and the user all come
                ' straight from the request. The controller adds no checks of its own before
                ' handing them to the manager.
                oGerAtendimento.VincularArquivosAoAtendimentoUAUWeb(request.arquivo, request.nome_arquivo, request.num_atendimento, request.usuario)
                Return Ok("Anexo vinculado com sucesso!")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' This public action and the Private helper below share a name and differ only in
        ''' parameter type. Web API routes only the public one, while GravarAtendimento calls the
        ''' helper directly.
        ''' </summary>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Integer))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow")>
        Public Function ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow(request As UAUApi.Models.Atendimento.ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlowRequest) As IHttpActionResult
            Try
                Return Me.Ok(Of Integer)(ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow(request.codigo_categoria))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Looks the code up among comment categories only. A result of 0 is what GravarAtendimento
        ''' treats as a category with no workflow.
        ''' </summary>
        Private Function ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow(codigoCategoria As String) As Integer
            Try
                Return (New GerCategorias().ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, codigoCategoria))
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Integer))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarNumeroWorkFlowVinculado")>
        Public Function ConsultarNumeroWorkFlowVinculado(request As UAUApi.Models.Atendimento.ConsultarNumeroWorkFlowVinculadoRequest) As IHttpActionResult
            Try
                Return Me.Ok(Of Integer)(ConsultarNumeroWorkFlowVinculado(request.numerovinculo_workflow, request.empresa, request.obra))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' empresa.HasValue is passed as a separate flag, and a null empresa becomes 0. So empresa
        ''' Nothing with obra "A1" calls the manager with (vínculo, False, 0, "A1"), while empresa 2
        ''' gives (vínculo, True, 2, "A1"). Only the NumWorkFlowVinculado field of the result is
        ''' returned.
        ''' </summary>
        Private Function ConsultarNumeroWorkFlowVinculado(numeroVinculoWorkflow As Integer, empresa As Short?, obra As String) As Integer
            Try
                Return (New GerWorkFlow().ObterNumWorkFlowVinculado(numeroVinculoWorkflow, empresa.HasValue, If(empresa, 0S), obra).NumWorkFlowVinculado)
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DateTime))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarDataPrevistaDeTerminoAtendimento")>
        Public Function ConsultarDataPrevistaDeTerminoAtendimento(request As UAUApi.Models.Atendimento.ConsultarDataPrevistaDeTerminoAtendimentoRequest) As IHttpActionResult
            Try
                Return Me.Ok(Of DateTime)(ConsultarDataPrevistaDeTerminoAtendimento(request.numerovinculo_workflow, request.numero_workflow))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' GravarAtendimento and the public action above both use this one calculation. Exceptions
        ''' propagate to the calling action's Catch.
        ''' </summary>
        Private Function ConsultarDataPrevistaDeTerminoAtendimento(numeroVinculoWorkflow As Integer, numeroWorkflow As Integer) As DateTime
            Try
                Return (New GerAtendimento().DataPrevistaDeTerminoAtendimento(numeroVinculoWorkflow, numeroWorkflow))
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarUnidadesDoEmpreendimentoCliente")>
        Public Function ConsultarUnidadesDoEmpreendimentoCliente(ByVal request As UAUApi.Models.Atendimento.ConsultarUnidadesDoEmpreendimentoClienteRequest) As IHttpActionResult
            Try
                ' The manager takes obra before empresa, followed by the person code.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerAtendimento().ConsultarUnidadesDoEmpreendimentoCliente(request.obra, request.empresa, request.cod_pessoa)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarEmpreendimentosCliente")>
        Public Function ConsultarEmpreendimentosCliente(ByVal request As UAUApi.Models.Atendimento.ConsultarEmpreendimentosClienteRequest) As IHttpActionResult
            Try
                ' Lists the empreendimentos linked to cod_pessoa through the same DataSet-to-JSON
                ' path.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerAtendimento().ConsultarEmpreendimentosCliente(request.cod_pessoa)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Creates a pendência assigned to another user on behalf of the authenticated caller.
        ''' Business failures such as a missing or inactive destination user, no permission or
        ''' invalid fields come back as HTTP 200 with a ResultadoExecucao whose Sucesso is False.
        ''' Only exceptions produce ServerError.
        ''' </summary>
        <Integracao>
        <Route("GerarPendencia")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar a ação. Verifique os parâmetros da requisição/acesso à internet.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar a ação. Entre em contato com o administrador do sistema", GetType(ResponseHandler))>
        Public Function GerarPendencia(request As UAUApi.Models.Atendimento.GerarPendenciaRequest) As IHttpActionResult
            Dim Resultado As New Comp.ResultadoExecucao

            Try
                Dim UsuarioOriginal As String = ""
                Dim gerUsuario As New GerUsuarios
                Dim UsuarioUau As New Talledex.UAU.Repositorio.Usuarios

                ' The destination login is checked first, before any database access.
                If String.IsNullOrEmpty(request.usuariouau_destino) Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("Não foi informado o usuário UAU de destino. Esse usuário é obrigatório.")
                    Return ResponseHandler.OkResultadoExecusao(Resultado)
                End If

                ' Single quotes in the login are doubled before it is placed inside the quoted SQL
                ' literal, so a login o'x is searched as 'o''x'.
                UsuarioUau.loadDefaultView(String.Format("SELECT * FROM  Usuarios WHERE Login_usr = '{0}'", request.usuariouau_destino.Replace("'", "''")))

                ' The user must exist and have Status_usr 0. Any other status is rejected with the
                ' same message used for a missing user.
                If UsuarioUau.RowCount = 0 OrElse UsuarioUau.Status_usr <> 0 Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem(String.Format("O usuário UAU de destino '{0}' é inválido, inexistente ou está inativo.", request.usuariouau_destino))
                    Return ResponseHandler.OkResultadoExecusao(Resultado)
                End If

                ' The creator recorded in QuemL_pen is always the authenticated caller, never a
                ' value from the request.
                UsuarioOriginal = AutenticadorHandler.UsuarioAutenticado()
                Resultado.Sucesso = True
                Resultado.Continua = True

                ' Permission is checked for the caller, not for the destination user, against
                ' "GEPENDEN" with inclusion rights. Without it, the validation message is
                ' returned, again with HTTP 200.
                Dim permissao = (New GerPermissoes).UsuarioPossuiPermissao(UsuarioOriginal, "GEPENDEN", EnumPermissaoUAU.Inclusao)
                If Not permissao.TemPermissao Then
                    Resultado.Continua = False
                    Resultado.Sucesso = False
                    Resultado.AddMensagem(permissao.MensValidacao)
                    Return Me.Ok(Of Comp.ResultadoExecucao)(Resultado)
                End If

                Dim PendenciaInfo As New PendenciaInfo
                ' geraremail_interno True becomes 1 and False becomes 0. The save call below turns
                ' it back into a Boolean with ComEmail_pen <> 0.
                PendenciaInfo.ComEmail_pen = IIf(request.geraremail_interno, 1, 0)
                PendenciaInfo.QuemL_pen = UsuarioOriginal
                PendenciaInfo.QuemR_Pen = request.usuariouau_destino
                PendenciaInfo.DataAtivacao_pen = Date.Now 'Por padrão a DtataAtivacao_pen será sempre a data/hora que foi requisitado a alocação da pendência
                ' Formatting to yyyy-MM-dd and parsing back keeps only the date, so a request at
                ' 14:35 stores that day at midnight. DataAtivacao_pen, set just above, keeps the
                ' full time.
                PendenciaInfo.QdoL_pen = CDate(Date.Now.ToString("yyyy-MM-dd"))
                PendenciaInfo.DtAviso_pen = request.data_aviso
                PendenciaInfo.HrAviso_pen = request.hora_aviso
                PendenciaInfo.DtPrev_pen = request.data_prevista
                PendenciaInfo.Desc_pen = request.mensagem
                PendenciaInfo.CodCateg_pen = request.categoria

                ' Validation can add several messages in one pass, because each failing check
                ' appends its own message instead of returning early.
                Resultado = ValidarDadosInfoPendencia(PendenciaInfo, Resultado)

                If Resultado.Sucesso Then
                    Dim oGerPendencia = New GerPendencia()
                    ' The manager's return value is appended as a message. When Sucesso is False,
                    ' nothing is saved and only the validation messages go back.
                    Resultado.AddMensagem(oGerPendencia.GravarPendencia(PendenciaInfo, "", (PendenciaInfo.ComEmail_pen <> 0), request.gerar_aviso, PendenciaInfo.QuemL_pen, request.gerar_email_externo, False, Nothing))
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
            ' This line is reached after a save or after failed validation, and both cases return
            ' HTTP 200 with the accumulated ResultadoExecucao.
            Return Me.Ok(Of Comp.ResultadoExecucao)(Resultado)
        End Function

        ''' <summary>
        ''' Consulta de Dados Básicos da pEndência
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarPendencia")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(UAUApi.Models.Atendimento.Pendencia))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "O número da pendência é obrigatório! - O responsável pela resolução da pendência é obrigatório.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPendencia(ByVal request As UAUApi.Models.Atendimento.ConsultarPendenciaRequest) As IHttpActionResult
            Try
                ' A pendência is identified by number, launch date and resolving user. Number and
                ' user are checked here, while data_lancamento is passed through unchecked.
                If request.numero <= 0 Then
                    Return ResponseHandler.BadRequest("O número da pendência é obrigatório!")
                End If

                If String.IsNullOrEmpty(request.responsavel_resolucao) Then
                    Return ResponseHandler.BadRequest("O responsável pela resolução da pendência é obrigatório")
                End If

                Dim oGerPendencia As New GerPendencia
                Dim oPendenciaPassoWorkflowPendResp As New Talledex.UAU.Repositorio.PendenciaPassoWorkflowPendRespostas
                Dim oPendencia As Talledex.UAU.Repositorio.Pendencia = oGerPendencia.ConsultarPendenciaPorChave(request.numero, request.data_lancamento, request.responsavel_resolucao)

                ' An unknown key yields an empty 200 response, not NotFound.
                If oPendencia.RowCount = 0 Then
                    Return Me.Ok
                End If

                Dim PendenciaInfo = oPendencia.GetInfoData
                Dim RetPendencia As New UAUApi.Models.Atendimento.Pendencia

                ' Null date columns are set to Date.MinValue before conversion, so the model gets
                ' a date in each of these four fields. A MinValue in the response therefore means
                ' the column was null.
                If PendenciaInfo.IsColumnNull(PendenciaInfo.ColumnNames.QdoR_pen) = True Then PendenciaInfo.QdoR_pen = Date.MinValue
                If PendenciaInfo.IsColumnNull(PendenciaInfo.ColumnNames.DtAviso_pen) = True Then PendenciaInfo.DtAviso_pen = Date.MinValue
                If PendenciaInfo.IsColumnNull(PendenciaInfo.ColumnNames.HrAviso_pen) = True Then PendenciaInfo.HrAviso_pen = Date.MinValue
                If PendenciaInfo.IsColumnNull(PendenciaInfo.ColumnNames.DataAtivacao_pen) = True Then PendenciaInfo.DataAtivacao_pen = Date.MinValue

                RetPendencia = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Atendimento.Pendencia)(PendenciaInfo)

                ' Workflow step data is read under the same three-part key. When no row exists,
                ' the four workflow fields are reported as 0.
                oPendenciaPassoWorkflowPendResp = oGerPendencia.ConsultarPendenciaPassoWorkflowPendRespostasPorChave(
                    request.numero, request.data_lancamento, request.responsavel_resolucao)

                If oPendenciaPassoWorkflowPendResp.RowCount > 0 Then
                    RetPendencia.numvtwf_pen = oPendenciaPassoWorkflowPendResp.NumVtwf_ppwpr
                    RetPendencia.numpasso_pen = oPendenciaPassoWorkflowPendResp.NumPasso_ppwpr
                    RetPendencia.numresp_pen = oPendenciaPassoWorkflowPendResp.NumResp_ppwpr
                    RetPendencia.tiporesp_pen = oPendenciaPassoWorkflowPendResp.TipoResp_ppwpr
                Else
                    RetPendencia.numvtwf_pen = 0
                    RetPendencia.numpasso_pen = 0
                    RetPendencia.numresp_pen = 0
                    RetPendencia.tiporesp_pen = 0
                End If

                Return Me.Ok(Of UAUApi.Models.Atendimento.Pendencia)(RetPendencia)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Gravar um atendimento recebido do Chat online do cliente
        ''' </summary>
        ''' <param name="request">Requisição para gerar atendimento</param>
        ''' <returns></returns>
        <Integracao>
        <Route("GerarAtendimentoPorChatOnlineCliente")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ImportacaoProspect.RetornoLote))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarAtendimentoPorChatOnlineCliente(ByVal request As UAUApi.Models.Atendimento.GerarAtendimentoPorChatOnlineClienteRequest) As IHttpActionResult
            Dim oAvaliacaoAtendimento As New Talledex.UAU.WUI.avaliacaoAtendimento.AvaliacaoAtendimento
            Dim oGerAtendimento As New GerAtendimento
            Dim oAtendimento As Talledex.UAU.Repositorio.Atendimento
            Dim oGerAtendimentoAuto As New GerAtendimentoAuto
            Dim chatAtendimento As New Talledex.UAU.Comp.DadosAtendimentoChat
            Dim retornoGravacao As New ImportacaoProspect.RetornoLote

            Try
                ' Each field of dados_atendimento is copied one-to-one into the component's chat
                ' object.
                chatAtendimento.CanalComunicacao = request.dados_atendimento.CanalComunicacao
                chatAtendimento.CodAtd = request.dados_atendimento.CodAtd
                chatAtendimento.CodCategoria = request.dados_atendimento.CodCategoria
                chatAtendimento.CPF = request.dados_atendimento.CPF
                chatAtendimento.DescAtendimento = request.dados_atendimento.DescAtendimento
                chatAtendimento.DescChat = request.dados_atendimento.DescChat
                chatAtendimento.Email = request.dados_atendimento.Email
                chatAtendimento.NomeCliente = request.dados_atendimento.NomeCliente
                chatAtendimento.UsrAtendente = request.dados_atendimento.UsrAtendente

                ' The follow-up reads chatAtendimento.CodAtd after this call, so it uses whatever
                ' number that object holds then. It requires both a successful result and CodAtd
                ' greater than 0.
                retornoGravacao = oGerAtendimentoAuto.GerarAtendimentoChat(chatAtendimento)
                If retornoGravacao.Sucesso And chatAtendimento.CodAtd > 0 Then
                    oAtendimento = oGerAtendimento.ConsultarAtendimentoPorChave(chatAtendimento.CodAtd)
                    If oAtendimento.RowCount > 0 Then
                        If oAtendimento.Status_atd = 1 Then
                            Dim msgHTML As String = oAvaliacaoAtendimento.PreencherAvaliacaoAtendimento(chatAtendimento.CodAtd, 0)
                            If Len(msgHTML) > 0 Then
                                ' Unlike the other two automatic actions, this one sends the
                                ' e-mail to the attendant named in the request rather than to the
                                ' user from ConsultaAcaoConfig.
                                oGerAtendimento.GerarEmailAvaliacaoAtendimento(chatAtendimento.CodAtd, request.dados_atendimento.UsrAtendente, msgHTML)
                            End If
                        End If
                    End If
                End If

                ' The RetornoLote from the chat generation is returned with HTTP 200 whether or
                ' not it reports success.
                Return Me.Ok(retornoGravacao)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta de atendimentos de uma pessoa por Data e Categoria
        ''' </summary>
        ''' <param name="request">Requisição de para consultar atendimento</param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarAtendimentoPorPessoaComentario")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAtendimentoPorPessoaComentario(ByVal request As UAUApi.Models.Atendimento.ConsultarAtendimentoPorPessoaComentarioRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Try
                ' lista_categoria is turned into a List with ToList, and the two period bounds are
                ' passed as given.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultaAtendimentoPessoaCategoria(request.lista_categoria.ToList(), request.periodo_incio, request.periodo_fim).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta o atendimento e as pendências associadas
        ''' </summary>
        ''' <param name="request">Requisição para consultar atendimento</param>
        ''' <returns></returns>
        <Integracao>
        <Route("ConsultarAtendimentoDetalhadoPorChave")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarAtendimentoDetalhadoPorChave(ByVal request As UAUApi.Models.Atendimento.ConsultarAtendimentoDetalhadoPorChaveRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Try
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultarAtendimentoDetalhadoPorChave(request.codigo_atendimento).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <Route("ConsultarCategDeComentAtivas")> <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarCategDeComentAtivas() As IHttpActionResult
            Try
                ' Takes no input and lists the active comment categories through the same
                ' DataSet-to-JSON path.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerCategorias().ConsultarTodasCategDeComentAtivos()))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#Region "GerAtendimento"

        ''' <summary>
        ''' Inserts a pendência from a full Info model and returns True only when Num_pen is 0. For
        ''' any other Num_pen, nothing is saved and False is returned.
        ''' </summary>
        <Route("ManterPendencia")>
        Public Function ManterPendencia(request As UAUApi.Models.Atendimento.ManterPendenciaRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Dim PendInfo As New PendenciaInfo

            Try
                PendInfo = Utilitarios.ConvertModelOrInfo(Of PendenciaInfo)(request.pend_info)

                ' Status 0 clears the resolution date. Obs_pen is cleared in every case, so an
                ' observation sent inside pend_info is never written by this action.
                If PendInfo.Status_pen = 0 Then
                    PendInfo.SetColumnNull(PendInfo.ColumnNames.QdoR_pen)
                End If

                PendInfo.SetColumnNull(PendInfo.ColumnNames.Obs_pen)

                If PendInfo.Num_pen = 0 Then
                    oGerPendencia.GravarPendencia(PendInfo, request.chave_vinculo, request.gera_email, request.gera_aviso, request.usuario_logado, request.email_externo, False, Nothing)
                    Return Me.Ok(Of Boolean)(True)
                End If

                Return Me.Ok(Of Boolean)(False)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                oGerPendencia = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Saves the workflow step answer through SalvarPendencia first, then hands the pendência
        ''' and observation models to GerenciaManutencaoPendencia. The two calls always run in this
        ''' order, and an exception in either one returns ServerError.
        ''' </summary>
        <Route("GerenciaManutencaoPendencia")>
        Public Function GerenciaManutencaoPendencia(request As UAUApi.Models.Atendimento.GerenciaManutencaoPendenciaRequest) As IHttpActionResult
            Dim g = New GerPendencia()

            Try
                Dim PendPassoWorkInfo As New PendenciaPassoWorkflowPendRespostasInfo

                PendPassoWorkInfo = Utilitarios.ConvertModelOrInfo(Of PendenciaPassoWorkflowPendRespostasInfo)(request.pendpasso_info)

                g.SalvarPendencia(PendPassoWorkInfo)
                g.GerenciaManutencaoPendencia(Utilitarios.ConvertModelOrInfo(Of PendenciaInfo)(request.pend_info),
                                              Utilitarios.ConvertModelOrInfo(Of PendenciaObsInfo)(request.pendobs_info))

                Return Me.Ok(Of Boolean)(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                g = Nothing
            End Try
        End Function

        <Route("GravaObsPend")>
        Public Function GravaObsPend(request As UAUApi.Models.Atendimento.GravaObsPendRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Dim pendObs As New PendenciaObsInfo
            Try
                ' The request model is converted to PendenciaObsInfo and saved. True is returned
                ' whenever no exception occurs.
                pendObs = Utilitarios.ConvertModelOrInfo(Of PendenciaObsInfo)(request.pendobs_info)

                oGerPendencia.GravarObservPend(pendObs)

                Return Me.Ok(Of Boolean)(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("AlterarObservPend")>
        Public Function AlterarObservPend(request As UAUApi.Models.Atendimento.AlterarObservPendRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia

            Try
                ' The converted observation is passed to AlterarObservPend as is. The response is
                ' True unless an exception reaches the Catch.
                oGerPendencia.AlterarObservPend(Utilitarios.ConvertModelOrInfo(Of PendenciaObsInfo)(request.pendobs_info))
                Return Me.Ok(Of Boolean)(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ExcluirObservPend")>
        Public Function ExcluirObservPend(request As UAUApi.Models.Atendimento.ExcluirObservPendRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia

            Try
                ' The observation to delete is identified by the converted PendenciaObsInfo. True
                ' is returned whenever no exception occurs.
                oGerPendencia.ExcluirObservPend(Utilitarios.ConvertModelOrInfo(Of PendenciaObsInfo)(request.pendobs_info))

                Return Me.Ok(Of Boolean)(True)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("EnviarEmailInternoAlteracaoObsPendencia")>
        Public Function EnviarEmailInternoAlteracaoObsPendencia(request As UAUApi.Models.Atendimento.EnviarEmailInternoAlteracaoObsPendenciaRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia

            Try
                ' The same usrcad_pdo value fills three consecutive user parameters. The old
                ' observation text from the request is passed alongside the new obs_pdo and the
                ' atendimento number.
                oGerPendencia.EnviarEmailInternoAlteracaoObsPendencia(request.pendobs_info.numpen_pdo,
                                                                     request.pendobs_info.quemrpen_pdo,
                                                                     request.pendobs_info.qdolpen_pdo,
                                                                     request.pendobs_info.num_pdo,
                                                                     request.pendobs_info.usrcad_pdo,
                                                                     request.pendobs_info.usrcad_pdo,
                                                                     request.pendobs_info.usrcad_pdo,
                                                                     request.oldobserv_pend,
                                                                     request.pendobs_info.obs_pdo,
                                                                     request.num_atend)
                Return Me.Ok(Of Boolean)(True)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarAvaliacaoAtendimento")>
        Public Function ConsultarAvaliacaoAtendimento(request As UAUApi.Models.Atendimento.ConsultarAvaliacaoAtendimentoRequest) As IHttpActionResult
            Dim oGerAtendimento As New GerAtendimento
            Try
                ' codigo_atend selects the evaluation rows, returned through the DataSet-to-JSON
                ' path.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oGerAtendimento.ConsultarAvaliacaoAtendimentoPorChave(request.codigo_atend).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarClienteAtendimento")>
        Public Function ConsultarClienteAtendimento(request As UAUApi.Models.Atendimento.ConsultarClienteAtendimentoRequest) As IHttpActionResult
            Dim oGerAtendimento = New GerAtendimento
            Dim oGerPessoas = New GerPessoas
            Dim pessoas = New DataSet
            Try
                ' The client is found through the atendimento's CodPes_atd. An unknown atendimento
                ' yields an empty 200 response.
                Dim oAtendimento = oGerAtendimento.ConsultarAtendimentoPorChave(request.codigo_atendimento)
                If oAtendimento.RowCount > 0 Then
                    Return Utilitarios.RetornaDataSetJson(
                    MetodosGerais.RetornaDataSet(oGerPessoas.ConsultarPessoasPorChave(oAtendimento.CodPes_atd).DefaultView))
                End If
                Return Me.Ok
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornaUsrResponsavelAtendAuto")>
        Public Function RetornaUsrResponsavelAtendAuto(request As UAUApi.Models.Atendimento.RetornaUsrResponsavelAtendAutoRequest) As IHttpActionResult
            Dim oGerAtendimentoAuto As New GerAtendimentoAuto
            Dim oConfigAtendimentoAutomatico As New ConfigAtendimentoAutomatico

            ' This action has no Try block, so a failure in ConsultaAcaoConfig is not turned into
            ' ResponseHandler.ServerError. When the acao has no configuration row, the action
            ' returns an empty string.
            oConfigAtendimentoAutomatico = oGerAtendimentoAuto.ConsultaAcaoConfig(request.acao)

            If oConfigAtendimentoAutomatico.RowCount > 0 Then
                Return Me.Ok(Of String)(oConfigAtendimentoAutomatico.UsrResp_caa)
            Else
                Return Me.Ok(Of String)("")
            End If
        End Function

        <Route("AlterarResponsPend")>
        Public Function AlterarResponsPend(request As UAUApi.Models.Atendimento.AlterarResponsPendRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                ' Number, resolving user, launch date, new responsible user and new number come
                ' from the request. The remaining four arguments are fixed, and the manager's
                ' Boolean becomes the response body.
                Return Me.Ok(Of Boolean)(oGerPendencia.AlterarResponsPend(request.num_pend, request.quem_r, request.qdo_l, request.novo_resp, request.novo_num, String.Empty, True, False, Nothing))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarObsPendPorChave")>
        Public Function ConsultarObsPendPorChave(ByVal request As UAUApi.Models.Atendimento.ConsultarObsPendPorChaveRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                ' This is the same lookup as ConsultarPendenciaObservacao, with the request fields
                ' named after the database columns.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerPendencia.ConsultarPendenciaObservacao(request.num_pen, request.qdol_pen, request.quemr_pen, False).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarRespostaPassoWorkflow")>
        Public Function ConsultarRespostaPassoWorkflow(request As UAUApi.Models.Atendimento.ConsultarRespostaPassoWorkflowRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                ' The manager takes the resolving user first, then the launch date, the number and
                ' tipo_resp, which differs from the number-first order used by the observation
                ' lookups.
                Return Utilitarios.RetornaDataSetJson(
                MetodosGerais.RetornaDataSet(oGerPendencia.ConsultarRespostaPassoWorkflow(request.quemr_pen, request.qdol_pen, request.num_pen, request.tipo_resp).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultaPendObsConclusao")>
        Public Function ConsultaPendObsConclusao(request As UAUApi.Models.Atendimento.ConsultaPendObsConclusaoRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                Return Me.Ok(Of UAUApi.Models.Atendimento.PendenciaObs)(
                    Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Atendimento.PendenciaObs)(oGerPendencia.ConsultaPendObsConclusao(request.quemr_pen, request.qdol_pen, request.num_pen), Nothing))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("GravaUltimaObsConcluida")>
        Public Function GravaUltimaObsConcluida(request As UAUApi.Models.Atendimento.GravaUltimaObsConcluidaRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                ' The request's pend_info is converted to PendenciaInfo, and the manager's Boolean
                ' result is returned directly.
                Return Me.Ok(Of Boolean)(oGerPendencia.GravaUltimaObsConcluida(Utilitarios.ConvertModelOrInfo(Of PendenciaInfo)(request.pend_info)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("BuscarNumPedObserv")>
        Public Function BuscarNumPedObserv(request As UAUApi.Models.Atendimento.BuscarNumPedObservRequest) As IHttpActionResult
            Dim oGerPendencia As New GerPendencia
            Try
                ' The manager returns a Short, keyed by the observation's pendência number,
                ' resolving user and launch date.
                Return Me.Ok(Of Short)(oGerPendencia.BuscarNumPedObservacao(request.pendobs_info.numpen_pdo, request.pendobs_info.quemrpen_pdo, request.pendobs_info.qdolpen_pdo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#End Region

#Region "Helpers"

        ''' <summary>
        ''' Checks the fields GerarPendencia needs and normalizes the optional ones. Each failed
        ''' check appends its own message to the ResultadoExecucao passed in, and that same object
        ''' is returned. A date left at Date.MinValue counts as missing, so leaving data_aviso,
        ''' hora_aviso and data_prevista unset collects three messages in one call.
        ''' </summary>
        Private Function ValidarDadosInfoPendencia(oInfo As PendenciaInfo, Resultado As Comp.ResultadoExecucao) As Comp.ResultadoExecucao
            Try
                If String.IsNullOrEmpty(oInfo.QuemR_Pen) Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("É obrigatório informar o parâmetro usuariouau_destino.")
                End If

                If oInfo.DtAviso_pen = Date.MinValue Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("É obrigatório informar o parâmetro data_aviso.")
                End If

                If oInfo.HrAviso_pen = Date.MinValue Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("É obrigatório informar o parâmetro hora_aviso.")
                End If

                If String.IsNullOrEmpty(oInfo.Desc_pen) Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("É obrigatório informar o parâmetro mensagem.")
                End If

                If oInfo.DtPrev_pen = Date.MinValue Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("É obrigatório informar o parâmetro data_prevista.")
                End If

                ' A null NumDoc_pen becomes an empty string, while an empty CodCateg_pen or
                ' Obs_pen below becomes Nothing.
                If oInfo.IsColumnNull(oInfo.ColumnNames.NumDoc_pen) = True Then
                    oInfo.NumDoc_pen = ""
                End If

                If oInfo.IsColumnNull(oInfo.ColumnNames.CodCateg_pen) = False AndAlso String.IsNullOrEmpty(oInfo.CodCateg_pen) Then
                    oInfo.CodCateg_pen = Nothing
                End If

                If oInfo.IsColumnNull(oInfo.ColumnNames.Obs_pen) = False AndAlso String.IsNullOrEmpty(oInfo.Obs_pen) Then
                    oInfo.Obs_pen = Nothing
                End If

                If oInfo.IsColumnNull(oInfo.ColumnNames.QdoR_pen) = False AndAlso oInfo.QdoR_pen = Nothing Then
                    oInfo.QdoR_pen = DateTime.MinValue
                End If

                If oInfo.IsColumnNull(oInfo.ColumnNames.DataAtivacao_pen) = False AndAlso oInfo.DataAtivacao_pen = Nothing Then
                    oInfo.DataAtivacao_pen = DateTime.MinValue
                End If

                ' A category that is present must exist as a comment category. This check runs
                ' after the normalization above, and it runs even when earlier checks have already
                ' failed.
                If oInfo.IsColumnNull(oInfo.ColumnNames.CodCateg_pen) = False AndAlso
                   New GerCategorias().ConsultarCategoriaDeComentarioPorChave(oInfo.CodCateg_pen).RowCount = 0 Then
                    Resultado.Sucesso = False
                    Resultado.Continua = False
                    Resultado.AddMensagem("O valor CodCateg_pen não está cadastrado no sistema.")
                End If

            Catch ex As Exception
                Throw
            End Try

            ' The instance that came in is the one returned, so the caller's reassignment keeps
            ' every message added before the call.
            Return Resultado
        End Function

#End Region

    End Class
End Namespace
