' Exposes the CaixaObra operations as Web API endpoints under a versioned route prefix. Each
' action unpacks a request model and forwards its fields to the CaixaObraIntegration held by the
' controller, then wraps the result in a 200 OK. Beyond building DTOs or a composite company/site
' key, no action validates or reshapes data. Most actions turn any exception into a
' ResponseHandler.ServerError response, while the last four rethrow and leave the error to the Web
' API pipeline.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.CaixaDeObra
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.CaixaDeObra.DTOs
Imports System.Web.Http.Description
Imports UAUApi.Models.CaixaObra

Namespace APIs.CaixaObra

    ''' <summary>
    ''' The {version:apiVersion} segment is a route constraint, so every route below carries the API
    ''' version in its path, for example api/v1/CaixaObra/BuscarDadosDashboard.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/CaixaObra")>
    Public Class CaixaObraController
        Inherits ApiController

        ''' <summary>
        ''' Created along with the controller instance. Web API by default builds a new controller
        ''' per request, so this integration object is not shared between requests.
        ''' </summary>
        Private _CaixaObraManager As New CaixaObraIntegration

        ''' <summary>
        ''' There is no HTTP verb attribute, and the name does not start with a verb prefix. Web
        ''' API's convention therefore maps this action, like the others here, to POST, with the
        ''' complex params model bound from the request body.
        ''' </summary>
        <Route("BuscarDadosDashboard")>
        Public Function BuscarDadosDashboard(params As DashboardRequest) As IHttpActionResult
            Try
                ' If the request has no body, params is Nothing and reading its properties throws.
                ' The Catch then answers with a server error, not a bad-request response.
                Return Ok(_CaixaObraManager.RetornarDadosDashBoard(params.Empresa, params.Obra, params.CodigoPessoa, params.Meses, params.EmpresasObras, params.LimitarMesAtual))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarLancamentos")>
        Public Function ConsultarLancamentos(params As LancamentosFornecedorRequest) As IHttpActionResult

            Try
                ' Takes the same company, site, person and EmpresasObras filters as the dashboard,
                ' without the month count or current-month limit.
                Return Ok(_CaixaObraManager.RetornaLancamentosFornecedor(params.Empresa, params.Obra, params.CodigoPessoa, params.EmpresasObras))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarExtratoCaixaObra")>
        Public Function ConsultarExtratoCaixaObra(params As ExtratoCaixaObraRequest) As IHttpActionResult

            Try
                ' The statement and the monthly-balance endpoint below share
                ' ExtratoCaixaObraRequest and pass the same arguments in the same order; only the
                ' integration method differs.
                Return Ok(_CaixaObraManager.RetornaExtratoCaixaObra(params.Empresa, params.Obra, params.CodigoPessoa, params.PeriodoInicial, params.PeriodoFinal, params.EmpresasObras))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarExtratoSaldoMesCaixaObra")>
        Public Function ConsultarExtratoSaldoMesCaixaObra(params As ExtratoCaixaObraRequest) As IHttpActionResult

            Try
                Return Ok(_CaixaObraManager.RetornaExtratoSaldoMesCaixaObra(params.Empresa, params.Obra, params.CodigoPessoa, params.PeriodoInicial, params.PeriodoFinal, params.EmpresasObras))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarConfigsCaixaObraMobile")>
        Public Function ConsultarConfigsCaixaObraMobile() As IHttpActionResult

            Try
                ' Takes no input, so the route needs no request body.
                Return Ok(_CaixaObraManager.RetornaMobileConfig())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarInsumosCaixaObra")>
        Public Function ConsultarInsumosCaixaObra(params As InsumoCaixaObraRequest) As IHttpActionResult
            Try
                ' SearchText, Page and PageSize are passed through without any range or null check
                ' here.
                Return Ok(_CaixaObraManager.RetornaInsumos(params.SearchText, params.Page, params.PageSize))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("GravarLancamentoCaixaObra")>
        Public Function GravarLancamentoCaixaObra(params As CaixaObraRequest) As IHttpActionResult
            Try

                ' Copies the request fields one to one into the DTO. Usuario is left out of the
                ' DTO and passed to GravarCaixaObra as a separate argument.
                Dim dadosCaixa As New DadosCaixaDTO With {
                      .NumeroCaixa = params.NumeroCaixa,
                      .CodigoPessoa = params.CodigoPessoa,
                      .CodigoEmpresa = params.CodigoEmpresa,
                      .CodigoObra = params.CodigoObra,
                      .CodigoInsumo = params.CodigoInsumo,
                      .CategoriaInsumo = params.CategoriaInsumo,
                      .Quantidade = params.Quantidade,
                      .Preco = params.Preco,
                      .DataPagamento = params.DataPagamento,
                      .Tipo = params.Tipo,
                      .Observacao = params.Observacao
                }
                Dim retorno = _CaixaObraManager.GravarCaixaObra(dadosCaixa, params.Usuario)

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("DeletarLancamentoCaixaObra")>
        Public Function DeletarLancamentoCaixaObra(params As DeletarCaixaObraRequest) As IHttpActionResult
            Try
                ' The entry to delete is identified only by NumeroCaixa, with the requesting user
                ' passed alongside.
                Return Ok(_CaixaObraManager.ExcluirLancamentoCaixaObra(params.NumeroCaixa, params.Usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultaSaldoFornecedor")>
        Public Function ConsultaSaldoFornecedor(params As SaldoRequest) As IHttpActionResult
            Try
                ' The period bounds go through unchanged; this action does not check that
                ' InicioPeriodo precedes TerminoPeriodo.
                Dim saldoFornecedor = _CaixaObraManager.RetornaSaldo(params.Fornecedor, params.Empresa, params.Obra, params.InicioPeriodo, params.TerminoPeriodo)
                Return Ok(saldoFornecedor)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("GravarSolicitacaoCaixaObra")>
        Public Function GravarSolicitacaoCaixaObra(params As GravarSolicitacaoCxoRequest) As IHttpActionResult
            Try

                Dim retorno As ResultadoExecucao
                ' The arguments are positional, so their order must match GravarSolicitacaoCXO's
                ' parameter list exactly; swapping two values of the same type would not be caught
                ' when compiling.
                retorno = _CaixaObraManager.GravarSolicitacaoCXO(params.NumeroSolicitacao, params.Empresa, params.Obra,
                                                                 params.Pessoa, params.CodigoInsumo, params.Valor,
                                                                 params.Vencimento, params.Observacao, params.UsuarioSolicitacao,
                                                                 params.Despesas, params.SeReembolso)

                Return Ok(retorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarSolicitacaoCaixaObraAgrupada")>
        Public Function ConsultaSolicitacaoCaixaObraAgrupada(params As SolicitacaoCaixaObraAgrupadaRequest) As IHttpActionResult
            Try
                Dim respostaAprovacao As List(Of CaixaDeObra.Model.SolicitacaoCxObraAgrupadaModel)

                ' The request's property casing (fornecedor, usuarioAprovacao) differs from its
                ' other members, and the names must stay as the model declares them.
                respostaAprovacao = _CaixaObraManager.ConsultaSolicitacaoCaixaObraAgrupada(params.EmpObra, params.fornecedor, params.DtVencimento, params.usuarioAprovacao)

                Return Ok(respostaAprovacao)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarSolicitacaoCaixaObraDetalhado")>
        Public Function ConsultaSolicitacaoCaixaObraDetalhado(params As SolicitacaoCaixaObraDetalhadoRequest) As IHttpActionResult
            Try
                ' Builds the company/site key as the company code, a pipe, then the site code. For
                ' example, Empresa 1 and Obra "OB01" give "1|OB01".
                Dim EmpresaAux As String = params.Empresa.ToString & "|" & params.Obra

                Dim aprovacaoRetorno = _CaixaObraManager.ConsultarSolicitacaoCxObraDetalhado(EmpresaAux, params.Fornecedor, params.DtVencimento)

                Return Ok(aprovacaoRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("ConsultarSolicitacaoCaixaObraPorChave")>
        Public Function ConsultarSolicitacaoCaixaObraPorChave(params As ConsultarSolicitacaoCaixaObraPorChavePendentesRequest) As IHttpActionResult
            Try
                ' Uses the same pipe-joined key format as the detailed query above, built from
                ' CodEmpresa and CodObra.
                Dim EmpresaAux As String = params.CodEmpresa.ToString & "|" & params.CodObra
                Dim solicitacaoDetalhada = _CaixaObraManager.ConsultarSolicitacaoCaixaObraPorChave(EmpresaAux, params.CodSolicitacao)
                Return Ok(solicitacaoDetalhada)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("RecusarSolicitacao")>
        Public Function RecusarSolicitacao(params As AprovacaoCaixaObraRequest.RecusaSolicitacaoRequest) As IHttpActionResult
            Try

                Dim recusaResponse As New ResultadoExecucao
                Dim recusaRequest As New List(Of RecusaAprovacaoCaixaObraDTO)

                ' Maps each incoming refusal to a DTO holding only the request number and the
                ' approving user. An empty list sends an empty batch, while a missing list throws
                ' and ends in ServerError.
                For Each Recusa In params.dadosRecusaSolicitacao
                    Dim Request As New RecusaAprovacaoCaixaObraDTO

                    Request.Num_SolCx = Recusa.numSolicitacao
                    Request.Usuario_ApCx = Recusa.usuarioAprovacao

                    recusaRequest.Add(Request)
                Next

                ' All refusals go to the integration in a single call, as one list.
                recusaResponse = _CaixaObraManager.RecusarSolicitacao(recusaRequest)

                Return Ok(recusaResponse)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("AprovarSolicitacao")>
        Public Function AprovarSolicitacao(params As AprovacaoCaixaObraRequest.AprovarSolicitacaoRequest) As IHttpActionResult
            Try
                Return Ok(_CaixaObraManager.AprovarSolicitacao(params.Empresa,
                                                               params.Obra,
                                                               params.NumeroProcesso,
                                                               params.NumeroSolicitacao,
                                                               params.UsuarioAprovacao))
            Catch ex As Exception
                ' Throw without an argument keeps the original stack trace. The exception reaches
                ' the Web API pipeline instead of ResponseHandler.ServerError.
                Throw
            End Try
        End Function

        <Route("ConsultarSolicitacaoCXOPorFornecedor")>
        Public Function ConsultarSolicitacaoCXOPorFornecedor(params As UAUApi.Models.CaixaObra.SolicitacoesFornecedorRequest) As IHttpActionResult
            Try
                Return Ok(_CaixaObraManager.ConsultarSolicitacaoCXOPorFornecedor(params.CodigoFornecedor))
            Catch ex As Exception
                ' Rethrows in the same way as the approval action, so errors are not wrapped by
                ' ResponseHandler.
                Throw
            End Try
        End Function

        <Route("ConsultarSolicitacaoDetalheCxoPorFornecedor")>
        Public Function ConsultarSolicitacaoDetalheCxoPorFornecedor(params As UAUApi.Models.CaixaObra.SolicitacaoFornecedorRequest) As IHttpActionResult
            Try
                ' The supplier code comes first here, before company, site and request number.
                Dim solicitacao = _CaixaObraManager.ConsultarSolicitacaoDetalheCxoPorFornecedor(params.CodigoFornecedor, params.CodEmpresa, params.CodObra, params.CodSolicitacao)
                Return Ok(solicitacao)
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Route("RetornarSaldoTotalFornecedor")>
        Public Function RetornarSaldoTotalFornecedor(params As UAUApi.Models.CaixaObra.RetornaSaldoTotalRequest) As IHttpActionResult
            Try
                Return Ok(_CaixaObraManager.RetornarSaldoTotalFornecedor(params.Fornecedor, params.CodigoEmpresa, params.CodigoObra))
            Catch ex As Exception
                ' Rethrows like the three actions above it.
                Throw
            End Try
        End Function

    End Class
End Namespace
