' Exposes web API actions that register, update, delete and list Pix keys for a person identified
' by CPF/CNPJ, with all data work done by ChavePixPessoasService. Every action follows the same
' order: build a service, reject a null request, check one specific access permission, confirm the
' person exists, then call the service operation. The same msgError variable is given to the
' permission check and to the write operations, and its value becomes the text of the unauthorized
' or bad-request response. Any exception in any of these steps ends in
' ResponseHandler.ServerError.
Imports System.Net
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.ChavePix
Imports Talledex.UAU.ChavePix.AppServices
Imports Talledex.UAU.Helpers.Sistema

Namespace ChavePix

    ''' <summary>
    ''' The route prefix carries the API version as a segment, so every action below is reached
    ''' under the versioned ChavePix path.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ChavePix")>
    Public Class ChavePixController
        Inherits ApiController

        <Route("Pessoas/Cadastrar"), HttpPost, Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function CadastrarChavePix(request As ChavePixRequest) As IHttpActionResult
            Try
                ' A new service is created on every call, so the controller holds no state between
                ' requests.
                Dim appService = New ChavePixPessoas.ChavePixPessoasService
                Dim msgError As String = String.Empty

                ' Only a null body is rejected here, and the individual fields are not checked
                ' before the service uses them.
                If IsNothing(request) Then Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")

                ' This runs before the permission check. Any exception it raises is turned into a
                ' server error by the Catch, even for a caller who lacks the permission.
                Dim dadosPessoa = appService.CreateDadosChavePix(request)

                ' If the permission is denied, the message put in msgError is returned with the
                ' unauthorized response.
                If Not appService.ValidarPermissaoParaAprovacao(PermissaoAcesso.AdicionarChavePix, msgError) Then
                    Return ResponseHandler.NaoAutorizado(msgError, "")
                End If

                ' An unknown CPF/CNPJ is not treated as an error. The caller gets 200 OK with an
                ' explanatory string, so only the message tells this case apart from success.
                If Not appService.VerificarPessoaExiste(request.cpfCnpj) Then
                    Return Ok("O request foi realizado com sucesso, mas o CPF/CNPJ não foi encontrado.")
                End If

                ' When the service reports a failure, the message in msgError is sent back as a
                ' 400 response.
                If Not appService.CadastrarChavePix(dadosPessoa, msgError) Then
                    Return ResponseHandler.BadRequest(msgError, "")
                End If

                ' On success the response is 201 Created with an empty location and empty content.
                Return Created("", "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("Pessoas/Atualizar"), HttpPost, Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AtualizarChavePix(request As ChavePixRequest) As IHttpActionResult
            Try
                Dim appService = New ChavePixPessoas.ChavePixPessoasService
                Dim msgError As String = String.Empty

                If IsNothing(request) Then Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")

                ' The update flow is the same as the register flow but is gated by the
                ' AlterarChavePix permission instead of AdicionarChavePix.
                Dim dadosPessoa = appService.CreateDadosChavePix(request)

                If Not appService.ValidarPermissaoParaAprovacao(PermissaoAcesso.AlterarChavePix, msgError) Then
                    Return ResponseHandler.NaoAutorizado(msgError, "")
                End If

                If Not appService.VerificarPessoaExiste(request.cpfCnpj) Then
                    Return Ok("O request foi realizado com sucesso, mas o CPF/CNPJ não foi encontrado.")
                End If

                If Not appService.AtualizarChavePix(dadosPessoa, msgError) Then
                    Return ResponseHandler.BadRequest(msgError, "")
                End If

                Return Created("", "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("Pessoas/Deletar"), HttpPost, Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExcluirChavePix(request As ChavePixDeletarRequest) As IHttpActionResult
            Try
                Dim appService = New ChavePixPessoas.ChavePixPessoasService
                Dim msgError As String = String.Empty

                ' Unlike register and update, delete checks all three fields up front, because
                ' each one is passed on its own to RemoverChavePix.
                If (IsNothing(request) OrElse IsNothing(request.cpfCnpj) OrElse IsNothing(request.chavePix) OrElse IsNothing(request.tipoChavePix)) Then Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")

                If Not appService.ValidarPermissaoParaAprovacao(PermissaoAcesso.ExcluirChavePix, msgError) Then
                    Return ResponseHandler.NaoAutorizado(msgError, "")
                End If

                If Not appService.VerificarPessoaExiste(request.cpfCnpj) Then
                    Return Ok("O request foi realizado com sucesso, mas o CPF/CNPJ não foi encontrado.")
                End If

                ' The key is identified by the CPF/CNPJ, the key value and the key type together.
                If Not appService.RemoverChavePix(request.cpfCnpj, request.chavePix, request.tipoChavePix, msgError) Then
                    Return ResponseHandler.BadRequest(msgError, "")
                End If

                ' A successful delete returns plain 200 OK with no body, not 201 Created.
                Return Ok()

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("Pessoas/Consultar/{cpfCnpj}"), HttpGet, Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of ChavePixResponse)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterChavePix(cpfCnpj As String) As IHttpActionResult
            Try
                Dim appService = New ChavePixPessoas.ChavePixPessoasService
                Dim msgError As String = String.Empty

                ' Here cpfCnpj comes from the route segment rather than from a request body.
                If IsNothing(cpfCnpj) Then Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")

                If Not appService.ValidarPermissaoParaAprovacao(PermissaoAcesso.ConsultarChavePix, msgError) Then
                    Return ResponseHandler.NaoAutorizado(msgError, "")
                End If

                ' In contrast to the write actions, a CPF/CNPJ that is not found is reported as
                ' 400 Bad Request.
                If Not appService.VerificarPessoaExiste(cpfCnpj) Then
                    Return ResponseHandler.BadRequest("Não existe pessoa cadastrada com esse CPF/CNPJ", "")
                End If

                ' The generic call asks the service for the keys already shaped as
                ' ChavePixResponse, and the list is returned as the 200 body.
                Dim resultado As List(Of ChavePixResponse) = appService.ObterChavesPix(Of ChavePixResponse)(cpfCnpj)

                Return Ok(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
    End Class
End Namespace
