' Exposes two Web API actions that hand their work to a new GerRegistro created per call: one
' returns the result of VerificarTipoBancoTeste, the other validates a user's site configuration
' from request fields. Any exception in either action becomes a server-error response through
' ResponseHandler.
Imports System.Web.Http
Imports UAUApi.Models.Registro
Imports Uau.WUI

Namespace Registro


    ''' <summary>
    ''' W15DW1-1569 - Criar serviço para retorno das informações da tela de Configuração do Usuário (Ao Logar)
    ''' </summary>
    ''' <remarks>
    ''' Caminho Microsoft Dynamics 365 : DSMTDC-14
    ''' </remarks>
    <RoutePrefix("api/v{version:apiVersion}/Registro")>
    Public Class RegistroController
        Inherits System.Web.Http.ApiController

        <Route("VerificarTipoBancoTeste")>
        Public Function VerificarTipoBancoTeste() As IHttpActionResult
            Try
                Dim oRegistro As New Talledex.UAU.Comp.GerRegistro
                Dim retorno = oRegistro.VerificarTipoBancoTeste

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ValidaConfiguracaoUsrSite")>
        Public Function ValidaConfiguracaoUsrSite(request As ValidaConfiguracaoUsrSiteRequest) As IHttpActionResult
            Try
                Dim oResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                Dim oRegistro As New Talledex.UAU.Comp.GerRegistro
                ' The four request fields go through in this order; a missing request body makes
                ' this line throw, which ends in ServerError.
                Dim resultado = oRegistro.ValidaConfiguracaoUsrSite(request.usr_login, request.item, request.configuracao, request.valor_default)

                ' Unlike the other action, the result goes through OkResultadoExecusao rather than
                ' plain Ok.
                Return ResponseHandler.OkResultadoExecusao(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
    End Class
End Namespace
