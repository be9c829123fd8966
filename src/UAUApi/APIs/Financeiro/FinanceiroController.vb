' Exposes financial lookup endpoints that take their parameters from the JSON body and return the
' result with 200 OK. Four actions hand their parameters to the FinanceiroIntegration held in a
' field. The payment-configuration action creates a ProcessoPagamentoIntegration for its own call.
' Any exception, including a missing body, is turned into a ResponseHandler.ServerError result
' instead of leaving the action. The controller keeps no state of its own beyond that integration
' object.
Imports System.Net.Http
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Financeiro
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Financeiro
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Financeiro.Model
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs

Namespace APIs.Financeiro
    <RoutePrefix("api/v{version:apiVersion}/Financeiro")>
    Public Class FinanceiroController
        Inherits ApiController
        ''' <summary>
        ''' Created along with the controller; Web API builds a controller per request, so requests
        ''' do not share this object.
        ''' </summary>
        Private _FinanceiroManager As New FinanceiroIntegration()

        <Route("ConsultarBancosPorEmpresaUsuario")>
        Public Function ConsultarBancosPorEmpresaUsuario(<FromBody()> ByVal params As ConsultarBancosPorEmpresaUsuarioRequest) As IHttpActionResult
            Try
                Dim bancos As New List(Of BancosPorUsuarioModel)
                ' usuarioLogado and empresas go straight through unchecked; a missing body makes
                ' params Nothing, and the resulting NullReferenceException ends up in the catch as
                ' a server error.
                bancos = _FinanceiroManager.ConsultarBancosPorEmpresaUsuario(params.usuarioLogado, params.empresas)
                Return Ok(bancos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarContasBanco")>
        Public Function ConsultarContasBanco(<FromBody()> ByVal params As ConsultarContasBancoRequest) As IHttpActionResult
            Try
                Dim contasBanco As New List(Of ContaCorrentePorEmpresaUsuario)
                ' Same inputs as the bank lookup plus codBanco, which narrows the accounts to one
                ' bank.
                contasBanco = _FinanceiroManager.ConsultarContasBanco(params.usuarioLogado, params.empresas, params.codBanco)
                Return Ok(contasBanco)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarFormasPagamento")>
        Public Function ConsultarFormasPagamento(<FromBody()> ByVal params As FormaPagamentoRequest) As IHttpActionResult
            Try
                ' Shares FormaPagamentoRequest with ConsultarTiposPagamento; both read only
                ' CodigoTipo and Banco.
                Return Ok(_FinanceiroManager.ConsultarFormasPagamento(params.CodigoTipo, params.Banco))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarTiposPagamento")>
        Public Function ConsultarTiposPagamento(<FromBody()> ByVal params As FormaPagamentoRequest) As IHttpActionResult
            Try
                Return Ok(_FinanceiroManager.ConsultarTiposPagamento(params.CodigoTipo, params.Banco))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarConfiguracaoPadraoPgto")>
        Public Function ConsultarConfiguracaoPadraoPgto(<FromBody> ByVal request As ConfigPadraoPgtoRequest) As IHttpActionResult
            Try
                ' Built per call rather than kept as a field, so nothing carries over between
                ' calls.
                Dim _processoPagManager As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.ProcessoPagamentoIntegration()
                Return Ok(_processoPagManager.ConsultarConfiguracaoPadraoPgto(request.empresa, request.obra, request.banco))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
    End Class
End Namespace
