' Exposes versioned HTTP endpoints that each create a fresh GerAtualizacaoAutomatica, pass it
' fields from the request body and return its result as a 200 OK response. The instance is created
' per call, so nothing is shared between requests. Any exception becomes a server-error response
' through ResponseHandler.ServerError with an empty message. The availability check is the
' exception, because it turns a failed connection test into a plain false.
Imports System.Web.Http
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports UAUApi.Models.AtualizacaoAutomatica

Namespace AtualizacaoAutomatica


    <RoutePrefix("api/v{version:apiVersion}/AtualizacaoAutomatica")>
    Public Class AtualizacaoAutomaticaController
        Inherits ApiController

        <Route("VisualizarCadastroAtendimentoSiteTalledex")>
        Public Function VisualizarCadastroAtendimentoSiteTalledex(request As VisualizarCadastroAtendimentoSiteTalledexRequest) As IHttpActionResult
            Try
                Dim objGerAtualizacaoAutomatica As New GerAtualizacaoAutomatica()
                ' If the body fails to bind and request is Nothing, reading request.login throws a
                ' NullReferenceException, which the Catch turns into a server error.
                Return Ok(objGerAtualizacaoAutomatica.VisualizarCadastroAtendimento(request.login))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("VerificaEmailDuplicado")>
        Public Function VerificaEmailDuplicado(request As VerificaEmailDuplicadoRequest) As IHttpActionResult
            Try
                Dim objGerAtualizacaoAutomatica As New GerAtualizacaoAutomatica()
                Return Ok(objGerAtualizacaoAutomatica.VerificarEmailDuplicado(request.login, request.email))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("GravarDadosDoUsuarioSiteUau")>
        Public Function GravarDadosDoUsuarioSiteUau(request As GravarDadosDoUsuarioSiteUauRequest) As IHttpActionResult
            Try
                Dim objGerAtualizacaoAutomatica As New GerAtualizacaoAutomatica()
                ' Arguments are positional, so their order must match the parameter order of
                ' GravarDadosDoUsuarioSiteUau.
                Return Ok(objGerAtualizacaoAutomatica.GravarDadosDoUsuarioSiteUau(request.email_usuario, request.login_site, request.senha_site, request.login, request.num_empresa, request.novo_usuario, request.desvincular_usuario, request.alterarusuario_vinculado))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("VerificaDisponibilidadeServicosSites")>
        Public Function VerificaDisponibilidadeServicosSites() As IHttpActionResult
            Try
                Dim retorno As Boolean
                ' This inner Try reports any failure to build or run the connection test as
                ' unavailable (false) rather than as an error. The outer Catch then only sees
                ' failures outside that test.
                Try
                    retorno = SuporteNetSite.AtuAutomatica(5000).TestarConexaoWsTalledex()
                Catch ex As Exception
                    Return Ok(False)
                End Try
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function



    End Class

End Namespace
