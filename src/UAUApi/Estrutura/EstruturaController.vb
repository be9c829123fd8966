' Exposes HTTP endpoints under the Estrutura route for creating and deleting structures and their
' items, and for reading structures and structure–contract listings. Write actions call
' GerEstrutura, which returns a ResultadoExecucao, and its Sucesso flag decides between 200 and a
' 400 carrying its Mensagem. Read actions call EstruturaIntegration and return its result as the
' response body. Only the two item actions check a permission, on the "GECODGER" key, before
' touching GerEstrutura. Every action builds new manager or integration instances, so actions
' share no state, and exceptions inside each Try become ResponseHandler.ServerError.
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports UAUApi.Models.Estrutura
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Estrutura
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Estrutura.DTOs
Imports UAUApi.Models


Namespace Estrutura
    ''' <summary>
    ''' The {version:apiVersion} placeholder is part of every action's URL, and each Route attribute
    ''' below is appended to this prefix.
    ''' </summary>
    <System.Web.Http.RoutePrefix("api/v{version:apiVersion}/Estrutura")>
    Public Class EstruturaController
        Inherits ApiController

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir item de estrutura.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        <Route("InserirItemDeEstrutura")>
        Public Function InserirItemDeEstrutura(request As InserirItemDeEstruturaRequest) As IHttpActionResult
            Dim GerEstrutura As New GerEstrutura
            Dim Retorno As New Talledex.UAU.Comp.ResultadoExecucao
            ' The authenticated user is read before the Try, so an exception thrown here leaves
            ' the action without passing through the ServerError mapping below.
            Dim chaveUsuario = AutenticadorHandler.UsuarioAutenticado()
            Dim validadePermissao As New ValidadePermissao
            Dim auth As New GerPermissoes
            Try
                ' Checks the Inclusao permission for the authenticated user on the "GECODGER" key,
                ' replacing the empty ValidadePermissao created above.
                validadePermissao = auth.UsuarioPossuiPermissao(chaveUsuario, "GECODGER", EnumPermissaoUAU.Inclusao)
                If Not validadePermissao.TemPermissao Then
                    ' Returns before GerEstrutura is called, so a denied user causes no insert,
                    ' and the reason comes from the validation result.
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
                Retorno = GerEstrutura.InserirItemDeEstrutura(request.codigoItem, request.descricaoItem)
                If Retorno.Sucesso Then
                    ' Success returns an empty 200 even though the Swagger attribute declares a
                    ' String body.
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(Retorno.Mensagem)
                End If
            Catch ex As Exception
                ' Catches failures from both the permission lookup and the insert.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Excluir item de estrutura.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        <Route("ExcluirItemDeEstrutura")>
        Public Function ExcluirItemDeEstrutura(request As ExcluirItemDeEstruturaRequest) As IHttpActionResult
            Dim GerEstrutura As New GerEstrutura
            Dim Retorno As New Talledex.UAU.Comp.ResultadoExecucao
            Dim chaveUsuario = AutenticadorHandler.UsuarioAutenticado()
            Dim validadePermissao As New ValidadePermissao
            Dim auth As New GerPermissoes
            Try
                ' Same key as the insert action, but deletion requires the Exclusao permission.
                validadePermissao = auth.UsuarioPossuiPermissao(chaveUsuario, "GECODGER", EnumPermissaoUAU.Exclusao)
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
                ' Only the item code is needed to delete, and a refusal from the manager becomes a
                ' 400 with its message.
                Retorno = GerEstrutura.ExcluirItemDeEstrutura(request.codigoItem)
                If Retorno.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(Retorno.Mensagem)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir estrutura.", GetType(EstruturaInserida))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        <Route("InserirEstrutura")>
        Public Function InserirEstrutura(request As InserirEstruturaRequest) As IHttpActionResult
            Dim GerEstrutura As New GerEstrutura
            Dim Retorno As New Talledex.UAU.Comp.ResultadoExecucao
            Try
                ' The description is validated first, so an invalid one returns 400 before
                ' anything is inserted.
                Retorno = GerEstrutura.ValidarInserirEstrutura(request.descricao)

                If Not Retorno.Sucesso Then
                    Return ResponseHandler.BadRequest(Retorno.Mensagem)
                End If

                ' InserirEstrutura returns the new code directly rather than a ResultadoExecucao,
                ' so a failure here can only surface as an exception and therefore a 500.
                Dim codigoEstrutura = GerEstrutura.InserirEstrutura(request.descricao)

                ' The body echoes the requested description with the generated code, while tipo
                ' and sequencia are always sent as 0.
                Return Ok(New EstruturaInserida With {
                    .codigoEstrutura = codigoEstrutura,
                    .descricaoEstrutura = request.descricao,
                    .tipo = 0,
                    .sequencia = 0
                })

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir item na estrutura.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        <Route("InserirItemNaEstrutura")>
        Public Function InserirItemNaEstrutura(request As InserirItemNaEstruturaRequest) As IHttpActionResult
            Dim GerEstrutura As New GerEstrutura
            Dim Retorno As New Talledex.UAU.Comp.ResultadoExecucao
            Try
                ' No permission check runs here, and the arguments are passed as structure code,
                ' sequence, structure type and item code.
                Retorno = GerEstrutura.InserirItemNaEstrutura(request.codigoEstrutura, request.sequencia, request.tipoEstrutura, request.codigoItem)
                If Retorno.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(Retorno.Mensagem)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Excluir estrutura.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        <Route("ExcluirEstrutura")>
        Public Function ExcluirEstrutura(request As ExcluirEstruturaRequest) As IHttpActionResult
            Dim GerEstrutura As New GerEstrutura
            Dim Retorno As New Talledex.UAU.Comp.ResultadoExecucao
            Try
                ' Trim strips surrounding spaces, so " 01 " is sent as "01". A Nothing sequencia
                ' makes Trim throw, and the Catch turns that into a 500.
                Retorno = GerEstrutura.ExcluirEstrutura(request.codigoEstrutura, request.sequencia.Trim)
                If Retorno.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(Retorno.Mensagem)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        <Route("RetornarEstruturas")>
        Public Function RetornarEstruturas() As IHttpActionResult
            Try
                Dim integration = New EstruturaIntegration()
                Dim estruturas = integration.RetornarEstruturas()
                ' Whatever the integration returns is serialized as the 200 body without
                ' reshaping.
                Return Ok(estruturas)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornarItensEstrutura")>
        Public Function RetornarItensEstrutura(<FromBody> params As ItemEstruturaResquest) As IHttpActionResult
            Try
                Dim integration = New EstruturaIntegration()
                Dim itensEstrutura = integration.RetornaItensPorEstrutura(params.Codigo)
                Return Ok(itensEstrutura)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Clients call RetornarListagemEstruturasContratos, which is not the method name
        ''' RetornarListaEstruturasContratos.
        ''' </summary>
        <Route("RetornarListagemEstruturasContratos")>
        Public Function RetornarListaEstruturasContratos(<FromBody> params As ListagemEstruturaContratoRequest) As IHttpActionResult
            Try
                Dim integration = New EstruturaIntegration()
                ' Filters the listing by the body's company/obra pairs and contract list together.
                Dim estruturasContratos = integration.RetonarListagemEstruturaContrato(params.EmpresasObras, params.Contratos)
                Return Ok(estruturasContratos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornarEstruturasContratos")>
        Public Function RetornarEstruturasContratos(<FromBody> params As EstruturaContratoRequest) As IHttpActionResult
            Try
                Dim integration = New EstruturaIntegration()
                ' Narrows the result to one company, contract and contract item from the body.
                Dim estruturasContratos = integration.RetornaListaEstrutaContratos(params.Empresa, params.Contrato, params.ItemContrato)
                Return Ok(estruturasContratos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
    
End Namespace
