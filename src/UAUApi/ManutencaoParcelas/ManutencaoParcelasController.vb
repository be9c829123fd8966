' Endpoints for instalment maintenance: simulating an instalment schedule, asking whether
' accounting cash is closed for a due date, validating a due date for a company and project, and
' listing chart-of-accounts categories. Each action creates the component it needs, passes request
' fields through, and returns either DataTable JSON or a value through Ok; any exception becomes
' ResponseHandler.ServerError.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Suprimentos
Imports System.Web.Http
Imports UAUApi.Models.ManutencaoParcelas

Namespace ManutencaoParcelas
    <RoutePrefix("api/v{version:apiVersion}/ManutencaoParcelas")>
    Public Class ManutencaoParcelasController
        Inherits ApiController

        <Route("SimularParcelas")>
        Public Function SimularParcelas(request As SimularParcelasRequest) As IHttpActionResult

            Dim acompEntrega As New GerAcompEntrega

            Try

                ' Arguments are positional, in the order value, additions, discounts, base date,
                ' count and request.ervalo; swapping two fields of the same type would still
                ' compile but give a different simulation.
                Return Utilitarios.RetornaDataTableJson(acompEntrega.SimularParcelas(request.valor_processo, request.valor_acrescimos,
                                                                                        request.valor_descontos, request.data_base,
                                                                                        request.qtde_parcelas, request.ervalo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("FechouCaixaContabil")>
        Public Function FechouCaixaContabil(request As FechouCaixaContabilRequest) As IHttpActionResult

            Dim acompEntrega As New GerAcompEntrega
            Dim gerFechamentoFiscal As New GerFechamFiscal

            Try
                ' data_vencimento is parsed with DateTime.Parse under the current culture and
                ' passed in two positions; text that does not parse throws a FormatException,
                ' caught below. Only the result's Mensagem reaches the caller.
                Return Ok(gerFechamentoFiscal.FechouCaixaContabil(DateTime.Parse(request.data_vencimento), 0, request.empresa, DateTime.Parse(request.data_vencimento), 0, 0, "", True).Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ValidarDataVencimento")>
        Public Function ValidarDataVencimento(request As ValidarDataVencimentoRequest) As IHttpActionResult

            Dim acompEntrega As New GerAcompEntrega

            Try
                ' The authenticated user is passed along, so the same request can get different
                ' answers for different callers.
                Return Ok(acompEntrega.ValidarDataVencimento(request.empresa, request.obra, AutenticadorHandler.UsuarioAutenticado, request.data_vencimento))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarCap")>
        Public Function ConsultarCap() As IHttpActionResult

            Dim gerCategoria As New GerCategorias

            Try
                ' Asks for the analytic chart-of-accounts type and returns only the first table of
                ' the DataSet.
                Return Utilitarios.RetornaDataTableJson(gerCategoria.ConsultarCAP(GerCategorias.TipoCAP.PLANO_DE_CONTAS_ANALÍTICO).GetDataSet().Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
