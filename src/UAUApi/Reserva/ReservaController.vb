' Exposes reservation-related HTTP endpoints, under a versioned route prefix, that hand request
' fields to domain manager objects and return their results. The lookup actions follow one path:
' they call a manager query, wrap its DefaultView in a named table with
' MetodosGerais.RetornaDataSet, and serialize that with Utilitarios.RetornaDataSetJson. Most
' reservation actions first check the authenticated user's "OBRESERVA" permission, and the queries
' then run ExpirarReservas (and usually ValidaStatusUnidade) before reading, so results reflect
' expired reservations. GravarReserva reads a reservation row and an optional fee row, builds
' records through ValidarEPreencherReserva and ValidarEPreencherTaxa, runs business validation,
' saves and logs an event; ExcluirReserva likewise logs the unit status before and after deleting.
' Every action turns an unexpected exception into ResponseHandler.ServerError.
Imports System.Web.Http
Imports System.Net.Http.Formatting
Imports System.Net
Imports System.Net.Http
Imports System.Web.UI
Imports UAUApi.Filters
Imports System.Web.Http.Description
Imports System.Web.Script.Services
Imports UAUApi.Models
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.ControleFinanceiro
Imports Talledex.UAU.Comp.GerReserva
Imports Talledex.UAU.Comp.GerComissao
Imports UAUApi.Models.Reserva
Imports Swashbuckle.Swagger.Annotations

Namespace Reserva

    ''' <summary>
    ''' Every action is reached at api/v{version}/Reserva/ followed by its own Route value. No
    ''' action carries an HTTP verb attribute and none of the names starts with Get, Post, Put or
    ''' Delete, so Web API's naming convention makes them accept POST.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Reserva")>
    Public Class ReservaController
        Inherits System.Web.Http.ApiController



        ''' <summary>
        ''' Looks up one product by request.cod_produto and returns it as a table named "Produto".
        ''' The request is a complex type, so Web API binds it from the body; a missing body leaves
        ''' request as Nothing, and reading request.cod_produto then throws, which the catch turns
        ''' into a server error rather than a 400.
        ''' </summary>
        <Route("ConsultarDadosProduto")>
        Public Function ConsultarDadosProduto(ByVal request As Models.Reserva.ConsultarDadosProdutoRequest) As IHttpActionResult

            Dim oProd As New GerProdutoServico()

            Try

                ' The second argument of RetornaDataSet names the table the rows are placed under;
                ' each lookup below passes its own name.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oProd.ConsultarProdutoServicoPorChave(request.cod_produto).DefaultView, "Produto"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Lists banks for request.usuario restricted to request.empresas; the result of
        ''' ConsultarBancos goes to RetornaDataSet directly, not through .DefaultView as in the
        ''' other lookups.
        ''' </summary>
        <Route("ConsultarBancos")>
        Public Function ConsultarBancos(ByVal request As Models.Reserva.ConsultarBancosRequest) As IHttpActionResult

            Dim ogerbanco As New GerBanco()

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(ogerbanco.ConsultarBancos(request.usuario, request.empresas), "Bancos"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Passes user, companies, banks, account types and the active flag unchanged to
        ''' ConsultarCCorrente; the controller applies no filtering of its own.
        ''' </summary>
        <Route("ConsultarCCorrente")>
        Public Function ConsultarCCorrente(ByVal request As Models.Reserva.ConsultarCCorrenteRequest) As IHttpActionResult

            Dim oger As New GerCCorrente()

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarCCorrente(request.usuario, request.empresas, request.bancos, request.tipos_conta, request.enum_ativo).DefaultView, "CCorrente"))


            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' request.enumtipoca_p is converted by Utilitarios.ConvertModelOrInfo into
        ''' GerCategorias.TipoCAP before the query, keeping the request model's value separate from
        ''' the manager's enum; an exception in that conversion lands in the same catch as a query
        ''' failure.
        ''' </summary>
        <Route("ConsultarCAPs")>
        Public Function ConsultarCAPs(ByVal request As Models.Reserva.ConsultarCAPsRequest) As IHttpActionResult

            Dim oger As New GerCategorias()
            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarCAP(Utilitarios.ConvertModelOrInfo(Of GerCategorias.TipoCAP)(request.enumtipoca_p)).DefaultView, "CAP"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Takes no parameters and returns the rows from ConsultarCategContFinan under the table
        ''' name "CategContFinan".
        ''' </summary>
        <Route("ConsultarCategContFinan")>
        Public Function ConsultarCategContFinan() As IHttpActionResult

            Dim oger As New GerCategorias()
            Dim oCategorias As New CategoriasDeTipoDeMovimentacao
            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarCategContFinan().DefaultView, "CategContFinan"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Same shape as ConsultarCategContFinan, using ConsultarCategMovFinan and the table name
        ''' "CategMovFinan".
        ''' </summary>
        <Route("ConsultarCategMovFinan")>
        Public Function ConsultarCategMovFinan() As IHttpActionResult

            Dim oger As New GerCategorias()
            Dim objCategMovFin As New CategoriasDeMovFin

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarCategMovFinan().DefaultView, "CategMovFinan"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Filters by request.tipos_historico and returns the table "HistoricoPadrao".
        ''' </summary>
        <Route("ConsultarHistoricoPadrao")>
        Public Function ConsultarHistoricoPadrao(ByVal request As Models.Reserva.ConsultarHistoricoPadraoRequest) As IHttpActionResult

            Dim oger As New GerHistoricoPadrao()
            Dim objhistorico As New HistoricoPadrao

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarHistoricoPadrao(request.tipos_historico).DefaultView, "HistoricoPadrao"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Reads the parameters for one company and work (request.empresa, request.obra), with
        ''' request.enumparam_obra passed through; the table is named "ParametroCobranca".
        ''' </summary>
        <Route("ConsultaParametroCobrancaObra")>
        Public Function ConsultaParametroCobrancaObra(ByVal request As Models.Reserva.ConsultaParametroCobrancaObraRequest) As IHttpActionResult

            Dim oger As New GerParametroCobranca()
            Dim objparametrocobranca As New ParametroCobranca

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultaParametroCobrancaObra(request.empresa, request.obra, request.enumparam_obra).DefaultView, "ParametroCobranca"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Passes company, product, personalization and request.qtd_consecutiva to
        ''' ConsultarUltimasReservas; the controller does not check qtd_consecutiva, so zero or
        ''' negative values reach the manager unchanged.
        ''' </summary>
        <Route("ConsultarUltimasReservas")>
        Public Function ConsultarUltimasReservas(ByVal request As Models.Reserva.ConsultarUltimasReservasRequest) As IHttpActionResult

            Dim oger As New GerReserva()

            Try

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarUltimasReservas(request.empresa, request.cod_produto, request.num_person, request.qtd_consecutiva).DefaultView, "Reserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Runs the expiry step on its own and answers 200 with no body. Reservations are expired
        ''' first and ValidaStatusUnidade("API", "API", user) runs afterwards, so the unit status
        ''' check sees the reservations that have just expired. No permission check is made here,
        ''' unlike the reservation queries below.
        ''' </summary>
        <Route("ExpirarReservas")>
        Public Function ExpirarReservas() As IHttpActionResult

            Dim oGerReserva As New GerReserva()
            Dim oGerPersonalizacoes As New GerPersonalizacoes
            Dim usuarioLogado As String = String.Empty

            Try

                'Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oGerReserva.ExpirarReservas(usuarioLogado)
                oGerPersonalizacoes.ValidaStatusUnidade("API", "API", usuarioLogado)

                Return Ok()

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function


        ''' <summary>
        ''' Returns the status enum from ConsultarStatusUnidade directly through Ok, without the
        ''' DataSet wrapping used by the other lookups; no permission check or expiry runs first.
        ''' </summary>
        <Route("ConsultarStatusUnidade")>
        Public Function ConsultarStatusUnidade(ByVal request As Models.Reserva.ConsultarStatusUnidadeRequest) As IHttpActionResult

            Dim rs As GerPersonalizacoes.EnumStatusUnidade
            Dim oger As New GerPersonalizacoes()

            Try

                rs = oger.ConsultarStatusUnidade(request.empresa, request.cod_produto, request.cod_person)
                Return Ok(rs)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Deletes a reservation after two checks: the user must hold the "OBRESERVA" deletion
        ''' permission, and when the reservation has a financial control row its Data_es must not
        ''' fall in a period whose cash closing is done. Both checks run and add messages before the
        ''' result is examined, so one response can carry both. Failures come back inside a 200
        ''' response with Sucesso = False; only exceptions produce another status. The
        ''' SwaggerResponse attributes only describe responses for generated documentation.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ExcluirReserva")>
        Public Function ExcluirReserva(ByVal request As ExcluirReservaRequest) As IHttpActionResult


            Dim oGerPermissao As New GerPermissoes
            Dim gerPers As New GerPersonalizacoes
            Dim oValidacao As New ValidadePermissao
            Dim oGerReserva As New GerReserva
            Dim usuarioLogado As String = String.Empty
            Dim oRetorno As New Talledex.UAU.Comp.ResultadoExecucao
            Dim objGerFechamFiscal As New GerFechamFiscal
            Dim rsReserva As Talledex.UAU.Repositorio.Reserva
            Dim dataMov As New Date
            Dim statusAtual As Integer
            Dim statusAposExcluirReserva As Integer
            Dim oGerEventos As New GerEventos
            Dim oEventosInfo As New EventosInfo


            Try

                ' Continua and Sucesso start true; each failed check below clears Sucesso without
                ' returning, so later checks still run and the deletion happens only if none of
                ' them failed.
                oRetorno.Continua = True
                oRetorno.Sucesso = True
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                ' UsuarioPossuiPermissao returns a ValidadePermissao whose TemPermissao decides
                ' the outcome and whose MensValidacao becomes the response message; it replaces
                ' the instance created in the declarations.
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Exclusao)

                If Not oValidacao.TemPermissao Then
                    oRetorno.AddMensagem(oValidacao.MensValidacao)
                    oRetorno.Sucesso = False
                End If

                ' When ConsultarReservaControlFinanc returns no rows, the closing check is skipped
                ' and deletion depends only on the permission.
                rsReserva = oGerReserva.ConsultarReservaControlFinanc(request.empresa, request.cod_produto, request.cod_person, request.cod_reserva)

                If rsReserva.RowCount > 0 Then
                    ' CDate on a DBNull Data_es throws InvalidCastException, which ends in the
                    ' ServerError branch rather than in a message.
                    dataMov = CDate(rsReserva.GetColumn("Data_es"))

                    ' The same dataMov is passed as both date arguments, the others fixed; a
                    ' result with Sucesso = False blocks the deletion, and the message shows the
                    ' entry date through Date.ToString in the server's current culture format.
                    If objGerFechamFiscal.FechouCaixaContabil(dataMov, 0, request.empresa, dataMov, 0, 0, "", True).Sucesso = False Then
                        oRetorno.AddMensagem("Já foi realizado o fechamento do caixa contábil do período de lançamento do pagamento. Dt. Lançamento:" & dataMov.ToString)
                        oRetorno.Sucesso = False
                    End If
                End If

                If oRetorno.Sucesso Then
                    ' Status is read before and after ExcluirReserva so the event shows what
                    ' deleting did to the unit; for example, a reading of 2 before and 0 after
                    ' ends the description with "Status anterior da unidade: 2; Status atual da
                    ' unidade: 0".
                    statusAtual = gerPers.ConsultarStatusUnidade(request.empresa, request.cod_produto, request.cod_person)
                    oGerReserva.ExcluirReserva(request.empresa, request.obra, request.num_proposta, request.cod_produto, request.cod_person, request.cod_reserva, usuarioLogado)
                    statusAposExcluirReserva = gerPers.ConsultarStatusUnidade(request.empresa, request.cod_produto, request.cod_person)

                    ' The event is written only after a successful deletion; Data_ev holds today's
                    ' date without time and Hora_ev the 24-hour time text, such as "14:05:09".
                    oEventosInfo.Chave_ev = "API"
                    oEventosInfo.Objeto_ev = "Reserva"
                    oEventosInfo.Evento_ev = "Exclusão"
                    oEventosInfo.Descricao_ev = "Exclusão da reserva. Empresa: " & request.empresa & "; Produto: " & request.cod_produto & "; Reserva: " & request.cod_reserva & "; Status anterior da unidade: " & statusAtual & "; Status atual da unidade: " & statusAposExcluirReserva
                    oEventosInfo.Origem_ev = "API"
                    oEventosInfo.Data_ev = Now.Date
                    oEventosInfo.Hora_ev = Date.Now.ToString("HH:mm:ss")
                    oEventosInfo.Usuario_ev = usuarioLogado
                    oGerEventos.InserirEventos(oEventosInfo)

                End If

                ' The same Ok response carries both outcomes, so callers must read Sucesso and the
                ' messages; a refused permission does not produce 400 here, unlike the query
                ' endpoints below.
                Return Ok(oRetorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Returns reservation control data for a company, product, personalization and status. A
        ''' missing "OBRESERVA" query permission returns 400 with the validation message before
        ''' anything else runs; otherwise reservations are expired and unit statuses revalidated,
        ''' and only then does ConsultarDadosControleReserva read.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ConsultarDadosControleReserva")>
        Public Function ConsultarDadosControleReserva(ByVal request As Models.Reserva.ConsultarDadosControleReservaRequest) As IHttpActionResult

            ' Two GerReserva instances are created: oger runs the query and oGerReserva runs the
            ' expiry.
            Dim oger As New GerReserva()
            Dim usuarioLogado As String = String.Empty
            Dim oValidacao As New ValidadePermissao
            Dim oGerPermissao As New GerPermissoes
            Dim oGerReserva As New GerReserva
            Dim oGerPersonalizacoes As New GerPersonalizacoes

            Try

                ' Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)

                If Not oValidacao.TemPermissao Then
                    ' MensValidacao is turned into text with ToString and returned as 400; the
                    ' expiry below therefore never runs for a user without permission.
                    Return ResponseHandler.BadRequest(oValidacao.MensValidacao.ToString)
                End If

                oGerReserva.ExpirarReservas(usuarioLogado)
                oGerPersonalizacoes.ValidaStatusUnidade("API", "API", usuarioLogado)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarDadosControleReserva(request.empresa, request.cod_produto, request.cod_person, request.status).DefaultView, "ControleReserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Returns reservations matching request.cod_reserva within a company, product and
        ''' personalization, after the same permission check, expiry and status revalidation as the
        ''' other queries; ConsultarReservas receives the reservation code as its fourth argument.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ConsultarReservaPorCodigo")>
        Public Function ConsultarReservaPorCodigo(ByVal request As Models.Reserva.ConsultarReservaPorCodigoRequest) As IHttpActionResult

            Dim oger As New GerReserva()
            Dim usuarioLogado As String = String.Empty
            Dim oValidacao As New ValidadePermissao
            Dim oGerPermissao As New GerPermissoes
            Dim oGerReserva As New GerReserva
            Dim oGerPersonalizacoes As New GerPersonalizacoes

            Try

                ' Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)

                If Not oValidacao.TemPermissao Then
                    Return ResponseHandler.BadRequest(oValidacao.MensValidacao.ToString)
                End If

                oGerReserva.ExpirarReservas(usuarioLogado)
                oGerPersonalizacoes.ValidaStatusUnidade("API", "API", usuarioLogado)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarReservas(request.empresa, request.cod_produto, request.cod_person, request.cod_reserva).DefaultView, "Reserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Same gate and preparation as ConsultarReservaPorCodigo, but ConsultarReservas receives
        ''' request.status as its fourth argument.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ConsultarReservas")>
        Public Function ConsultarReservas(ByVal request As Models.Reserva.ConsultarReservasRequest) As IHttpActionResult

            Dim oger As New GerReserva()
            Dim usuarioLogado As String = String.Empty
            Dim oValidacao As New ValidadePermissao
            Dim oGerPermissao As New GerPermissoes
            Dim oGerReserva As New GerReserva
            Dim oGerPersonalizacoes As New GerPersonalizacoes

            Try

                ' Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)

                If Not oValidacao.TemPermissao Then
                    Return ResponseHandler.BadRequest(oValidacao.MensValidacao.ToString)
                End If

                oGerReserva.ExpirarReservas(usuarioLogado)
                oGerPersonalizacoes.ValidaStatusUnidade("API", "API", usuarioLogado)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarReservas(request.empresa, request.cod_produto, request.cod_person, request.status).DefaultView, "Reserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Finds reservations that use a given proposal number in a company and work; expiry and
        ''' the query run on the same GerReserva instance. ValidarEPreencherReserva uses the same
        ''' manager call to reject a proposal already tied to another reservation.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ConsultaReservaPorProposta")>
        Public Function ConsultaReservaPorProposta(ByVal request As Models.Reserva.ConsultaReservaPorPropostaRequest) As IHttpActionResult

            Dim oger As New GerReserva()
            Dim usuarioLogado As String = String.Empty
            Dim oValidacao As New ValidadePermissao
            Dim oGerPermissao As New GerPermissoes
            Dim oGerPersonalizacoes As New GerPersonalizacoes


            Try

                ' Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)

                If Not oValidacao.TemPermissao Then
                    Return ResponseHandler.BadRequest(oValidacao.MensValidacao.ToString)
                End If

                oger.ExpirarReservas(usuarioLogado)
                oGerPersonalizacoes.ValidaStatusUnidade("API", "API", usuarioLogado)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultaReservaPorProposta(request.empresa, request.obra, request.num_proposta).DefaultView, "Reserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        ''' <summary>
        ''' Lists reservations for a product, personalization and salesperson after the permission
        ''' check; it expires reservations but, unlike the other reservation queries, does not call
        ''' ValidaStatusUnidade before reading.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("ConsultarReservaVendedor")>
        Public Function ConsultarReservaVendedor(ByVal request As Models.Reserva.ConsultarReservaVendedorRequest) As IHttpActionResult

            Dim oger As New GerReserva()
            Dim usuarioLogado As String = String.Empty
            Dim oValidacao As New ValidadePermissao
            Dim oGerPermissao As New GerPermissoes


            Try

                ' Obter o usuário logado através da autenticação
                usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                oValidacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)

                If Not oValidacao.TemPermissao Then
                    Return ResponseHandler.BadRequest(oValidacao.MensValidacao.ToString)
                End If

                oger.ExpirarReservas(usuarioLogado)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oger.ConsultarReservaVendedor(request.empresa, request.num_prod, request.num_per, request.vendedor).DefaultView, "Reserva"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function

        ''' <summary>
        ''' Creates or alters a reservation from request.dados_reserva, whose "reserva" table
        ''' supplies the reservation and whose optional "taxa" table supplies the fee entry. Order:
        ''' random pause, read the first reservation row, authenticate and expire, pick inclusion or
        ''' alteration permission by Num_rsv, check the unit exists and is free or reserved, build
        ''' the ReservaInfo, build the fee entry when a paid fee is asked for, run
        ''' ValidacaoDeNegocioReserva, save and log. A failed step returns 400 with the gathered
        ''' messages; success returns 200 with the new number as a message.
        ''' </summary>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Talledex.UAU.Obras.ImportaDados.LogProcPagamentoXSD))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <Route("GravarReserva")>
        Public Function GravarReserva(ByVal request As GravarReservaRequest) As IHttpActionResult

            ''' <remarks>
            ''' Permissao - OBRESERVA a OBRESERVA - Cadastro de Reservas
            ''' </remarks>

            Dim oReserva As Talledex.UAU.Repositorio.ReservaInfo
            ' Stays Nothing unless the fee branch below fills it, and that Nothing is what
            ' ValidacaoDeNegocioReserva and GravarReserva receive for a reservation without a paid
            ' fee.
            Dim oEntSaiEmpAplicInfo As Talledex.UAU.Repositorio.EntSaiEmpAplicInfo
            Dim oGerReserva As New GerReserva
            ' First holds the reservation row and is later reused for the fee row; it stays
            ' Nothing when the "reserva" table has no rows, which the check below turns into a
            ' 400.
            Dim drReserva As DataRow
            Dim usuarioLogado As String = String.Empty
            Dim oRetorno As New Talledex.UAU.Comp.ResultadoExecucao
            Dim oGerPermissao As New GerPermissoes
            Dim oValidadePermissaoReserva As New ValidadePermissao
            Dim oGerPersonalizacoes As New GerPersonalizacoes
            Dim oGerPropostaVenda As New GerPropostaVenda
            Dim rsUnidadePer As New UnidadePer
            Dim oGerObras As New GerObras
            ' True when Num_rsv is empty or 0; it selects the inclusion or alteration permission
            ' and tells ValidarEPreencherReserva whether to stamp the confirmation and
            ' registration dates with the current time.
            Dim novaReserva As Boolean
            ' Unit status as read before saving, from the unit row; it is the "previous status" in
            ' the event text.
            Dim statusUnidade As Integer
            Dim numeroReserva As Integer
            ' Result of ConsultarTipoContratoUnidade; only the values 1, 2 and 5 allow a
            ' reservation fee, which the message below describes as rental contract types.
            Dim statusContratoUnidade As Integer
            ' Holds the ConsultarStatusUnidade reading taken after saving; it is the "current
            ' status" in the event description.
            Dim statusContratoUnidadeApos As Integer

            ' A Static local in an instance method lives as long as the controller instance. It
            ' feeds the pause below: random.Next(100, 1000) yields 100 to 999 milliseconds, the
            ' upper bound being exclusive, during which the request thread sleeps.
            Static random As New Random()
            Dim oGerEventos As New GerEventos
            Dim oEventosInfo As New EventosInfo

            ' Tente evitar "ClientesSimultâneos"
            Threading.Thread.Sleep(random.Next(100, 1000))

            Try

                oRetorno.Continua = True
                oRetorno.Sucesso = True

                ' Only row 0 of the "reserva" table is read and further rows are ignored. If
                ' dados_reserva has no "reserva" table, Tables returns Nothing and reading Rows
                ' throws, which ends in ServerError.
                If request.dados_reserva().Tables("reserva").Rows.Count > 0 Then drReserva = request.dados_reserva().Tables("reserva").Rows.Item(0)

                ' Reached with drReserva still Nothing when the table exists but has no rows.
                If drReserva Is Nothing Then
                    oRetorno.AddMensagem("As informações sobre a reserva não foram preenchidas!")
                    oRetorno.Sucesso = False
                    Return BadRequest(oRetorno.Mensagem)
                End If

                ' Obter o usuário logado através da autenticação
                Try
                    ' Authentication and expiry share one inner Try, so an exception from either
                    ' is reported as the session message with 400 rather than as a server error.
                    usuarioLogado = AutenticadorHandler.UsuarioAutenticado
                    oGerReserva.ExpirarReservas(usuarioLogado)
                Catch ex As Exception
                    oRetorno.AddMensagem("Usuário UAU! não autenticado ou a sessão expirou!")
                    oRetorno.Sucesso = False
                End Try

                If Not oRetorno.Sucesso Then
                    Return BadRequest(oRetorno.Mensagem)
                End If

                ' OrElse keeps Integer.Parse from running when the column is empty; a non-numeric
                ' Num_rsv such as "abc" makes Parse throw FormatException and ends in ServerError.
                ' Example: Num_rsv 0 requires the inclusion permission, Num_rsv 57 the alteration
                ' permission.
                If IsNullOrEmptyObject("", drReserva, "Num_rsv") OrElse Integer.Parse(drReserva("Num_rsv").ToString) = 0 Then
                    novaReserva = True
                    oValidadePermissaoReserva = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Inclusao)

                    If Not oValidadePermissaoReserva.TemPermissao Then
                        oRetorno.AddMensagem(oValidadePermissaoReserva.MensValidacao)
                        oRetorno.Sucesso = False
                        Return BadRequest(oRetorno.Mensagem)
                    End If
                Else
                    novaReserva = False
                    oValidadePermissaoReserva = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, "OBRESERVA", Talledex.UAU.Comp.EnumPermissaoUAU.Alteracao)

                    If Not oValidadePermissaoReserva.TemPermissao Then
                        oRetorno.AddMensagem(oValidadePermissaoReserva.MensValidacao)
                        oRetorno.Sucesso = False
                        Return BadRequest(oRetorno.Mensagem)
                    End If
                End If

                ' Company is parsed as Short and product and personalization as Integer, so a
                ' company value of 40000 overflows Short and throws before any lookup; both
                ' lookups use the same three keys.
                statusContratoUnidade = oGerPersonalizacoes.ConsultarTipoContratoUnidade(Short.Parse(drReserva("Empresa_rsv").ToString), Integer.Parse(drReserva("NumProd_rsv").ToString), Integer.Parse(drReserva("NumPer_rsv").ToString))
                rsUnidadePer = oGerPersonalizacoes.ConsultarUnidadePerPorChave(Short.Parse(drReserva("Empresa_rsv").ToString), Integer.Parse(drReserva("NumProd_rsv").ToString), Integer.Parse(drReserva("NumPer_rsv").ToString))

                ' RowCount 0 means no unit with those keys, and the request stops with 400 before
                ' any reservation field is validated.
                If rsUnidadePer.RowCount = 0 Then
                    oRetorno.Sucesso = False
                    oRetorno.AddMensagem("A unidade informada não existe!")
                    Return BadRequest(oRetorno.Mensagem)
                Else

                    ' Vendido_unid must be 0 or 2, the codes the message names as available and
                    ' reserved; a unit with 1 or 3 is refused. And evaluates both comparisons,
                    ' which has no side effect here.
                    If (CInt(rsUnidadePer.Vendido_unid) <> 0 And CInt(rsUnidadePer.Vendido_unid) <> 2) Then
                        oRetorno.AddMensagem("A reserva só pode ser feita para unidades do tipo 0 - Disponível e 2 - Reservado")
                        oRetorno.Continua = False
                        oRetorno.Sucesso = False
                        Return BadRequest(oRetorno.Mensagem)
                    End If
                End If

                oReserva = New ReservaInfo

                ' The helper collects every field problem into oRetorno, passed ByRef, instead of
                ' stopping at the first, so one 400 can list several fields; the ReservaInfo it
                ' returns is used only when Sucesso stays true.
                oReserva = ValidarEPreencherReserva(drReserva, oRetorno, rsUnidadePer, novaReserva, usuarioLogado, statusContratoUnidade)

                If oRetorno.Sucesso = False Then
                    Return BadRequest(oRetorno.Mensagem)
                End If

                ' The fee branch needs both flags; GeraTaxaReserva_rsv may already have been
                ' forced to True by ValidarEPreencherReserva for a confirmed reservation with
                ' status 5. Example: contract type 3 with both flags set is refused with the
                ' rental-only message.
                If oReserva.GeraTaxaReserva_rsv And oReserva.ReservaPaga_rsv Then
                    If Not (statusContratoUnidade = 1 Or statusContratoUnidade = 2 Or statusContratoUnidade = 5) Then
                        oRetorno.AddMensagem("Somente terá taxa de reserva para imóveis com tipo de contrato de aluguel: 1 - Aluguel; 2 - Aluguel garantido; 5 - Aluguel Shopping'")
                        oRetorno.Sucesso = False
                        Return BadRequest(oRetorno.Mensagem)
                    End If

                    ' OrElse checks that the "taxa" table exists before reading its Rows, so a
                    ' missing table and an empty one give the same message.
                    If request.dados_reserva().Tables("taxa") Is Nothing OrElse request.dados_reserva().Tables("taxa").Rows.Count = 0 Then
                        oRetorno.AddMensagem("As informações a respeito do taxa (controle financeiro) são obrigatórias, pois está marcado para gerar taxa!")
                        oRetorno.Sucesso = False
                        Return BadRequest(oRetorno.Mensagem)
                    End If

                    If request.dados_reserva().Tables("taxa") IsNot Nothing Then

                        ' Only the first fee row is used and drReserva now points to it; the
                        ' reservation row is not read again afterwards.
                        drReserva = request.dados_reserva.Tables("taxa").Rows.Item(0)

                        If drReserva IsNot Nothing Then

                            oEntSaiEmpAplicInfo = New EntSaiEmpAplicInfo
                            ' ValidarEPreencherTaxa also copies Banco_es, Conta_es and Num_es into
                            ' oReserva, so the fee row's values replace the bank, account and
                            ' entry number taken from the reservation row.
                            oEntSaiEmpAplicInfo = ValidarEPreencherTaxa(drReserva, oRetorno, oReserva, usuarioLogado)

                            If oRetorno.Sucesso = False Then
                                Return BadRequest(oRetorno.Mensagem)
                            End If
                        End If
                    End If
                End If


                ' Replaces the ResultadoExecucao built so far; from here its Sucesso and messages
                ' come only from ValidacaoDeNegocioReserva, and a failure returns those messages
                ' as 400.
                oRetorno = oGerReserva.ValidacaoDeNegocioReserva(oReserva, oEntSaiEmpAplicInfo)

                If oRetorno.Sucesso Then

                    ' Taken from the unit row read before saving, so it reflects the unit as it
                    ' was before GravarReserva changed anything.
                    statusUnidade = rsUnidadePer.Vendido_unid
                    ' GravarReserva returns the reservation's number, which goes into the event
                    ' description and into the response.
                    numeroReserva = oGerReserva.GravarReserva(oReserva, oEntSaiEmpAplicInfo, usuarioLogado)
                    statusContratoUnidadeApos = oGerPersonalizacoes.ConsultarStatusUnidade(rsUnidadePer.Empresa_unid, rsUnidadePer.Prod_unid, rsUnidadePer.NumPer_unid)
                    oEventosInfo.Chave_ev = "API"
                    ' Pendente, AtivaConfirmada and Paga are logged as "Inclusão" and Cancelado as
                    ' "Cancelamento"; any other status leaves Evento_ev at EventosInfo's initial
                    ' value. The event name depends only on the status, not on novaReserva.
                    Select Case oReserva.Status_rsv
                        Case GerReserva.EnumStatusReserva.Pendente, GerReserva.EnumStatusReserva.AtivaConfirmada, GerReserva.EnumStatusReserva.Paga
                            oEventosInfo.Evento_ev = "Inclusão"
                        Case GerReserva.EnumStatusReserva.Cancelado
                            oEventosInfo.Evento_ev = "Cancelamento"
                    End Select
                    oEventosInfo.Objeto_ev = "Reserva"
                    ' The description takes company and product from the unit row rather than the
                    ' request, with the company converted by CInt.
                    oEventosInfo.Descricao_ev = "Cadastro de reserva. Empresa: " & CInt(rsUnidadePer.Empresa_unid) & "; Produto: " & rsUnidadePer.Prod_unid & "; Reserva: " & numeroReserva & "; Status anterior da unidade: " & statusUnidade & "; Status atual da unidade: " & statusContratoUnidadeApos
                    oEventosInfo.Origem_ev = "API"
                    oEventosInfo.Data_ev = Now.Date
                    oEventosInfo.Hora_ev = Date.Now.ToString("HH:mm:ss")
                    oEventosInfo.Usuario_ev = usuarioLogado
                    oGerEventos.InserirEventos(oEventosInfo)

                    ' The number is returned as text in the message list, e.g. "57" for
                    ' reservation 57; clients read it from there.
                    oRetorno.AddMensagem(numeroReserva.ToString)
                Else
                    Return BadRequest(oRetorno.Mensagem)
                End If


            Catch exNeg As ApiValidateException
                ' ApiValidateException is returned as 400 with its message and any other exception
                ' as a server error; the clauses are tried in order, so the specific one must stay
                ' above the general one.
                oRetorno.AddMensagem(exNeg.Message)
                oRetorno.Sucesso = False
                Return BadRequest(oRetorno.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

            ' Reached only on success, since every failure branch inside the Try returns earlier.
            Return Ok(oRetorno)

        End Function

        ''' <summary>
        ''' Copies the reservation row into a new ReservaInfo and checks it field by field. Each
        ''' problem adds a message to retorno and clears Sucesso while checking continues, so all
        ''' problems are reported together; only a missing or zero company returns at once, because
        ''' the proposal and configuration checks below need Empresa_rsv. Optional fields get
        ''' defaults or null columns. Cancellation, and confirmation of a new reservation, are
        ''' stamped with the current time and user. Integer.Parse on non-numeric text throws rather
        ''' than adding a message.
        ''' </summary>
        Private Function ValidarEPreencherReserva(dataRow As DataRow, ByRef retorno As Talledex.UAU.Comp.ResultadoExecucao, unidPer As UnidadePer, novaReserva As Boolean, usuarioLogado As String, statusContratoUnid As Short) As ReservaInfo

            Dim oReservaInfo As ReservaInfo, oReservaNova As New ReservaInfo
            Dim objConfig As New GerConfiguracoesUAU
            Dim objPers As New GerPersonalizacoes
            Dim oGerPropostaVenda As New GerPropostaVenda
            Dim oGerReserva As New GerReserva

            Try

                ' Num_rsv must be present even for a new reservation, where it carries 0; its
                ' value is not checked here because the caller already chose between inclusion and
                ' alteration from it.
                If IsNullOrEmptyObject("", dataRow, "Num_rsv") Then
                    retorno.AddMensagem("O campo 'Num_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    ' Values are assigned as ToString text; where a property is not a String, VB's
                    ' implicit conversion turns the text into the property's type, and text that
                    ' cannot convert throws to the caller's handler.
                    oReservaNova.Num_rsv = dataRow("Num_rsv").ToString
                End If

                ' Returns an empty ReservaInfo at once with Sucesso false, so the caller's 400
                ' lists only the messages gathered up to here.
                If IsNullOrEmptyObject("", dataRow, "Empresa_rsv") OrElse Integer.Parse(dataRow("Empresa_rsv").ToString) = 0 Then
                    retorno.AddMensagem("O campo 'Empresa_rsv' não foi informado ou igual a 0!'")
                    retorno.Sucesso = False
                    Return New ReservaInfo
                Else
                    oReservaNova.Empresa_rsv = dataRow("Empresa_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "NumProd_rsv") OrElse Integer.Parse(dataRow("NumProd_rsv").ToString) = 0 Then
                    retorno.AddMensagem("O campo 'NumProd_rsv' não foi informado ou igual a 0!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.NumProd_rsv = dataRow("NumProd_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "NumPer_rsv") OrElse Integer.Parse(dataRow("NumPer_rsv").ToString) = 0 Then
                    retorno.AddMensagem("O campo 'NumPer_rsv' não foi informado ou igual a 0!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.NumPer_rsv = dataRow("NumPer_rsv").ToString
                End If

                ' CodDvg_rsv is optional: missing or 0 stores a null column rather than 0.
                If IsNullOrEmptyObject("", dataRow, "CodDvg_rsv") OrElse Integer.Parse(dataRow("CodDvg_rsv").ToString) = 0 Then
                    oReservaNova.SetColumnNull("CodDvg_rsv")
                Else
                    oReservaNova.CodDvg_rsv = dataRow("CodDvg_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "Vendedor_rsv") OrElse Integer.Parse(dataRow("Vendedor_rsv").ToString) = 0 Then
                    retorno.AddMensagem("O campo 'Vendedor_rsv' não foi informado ou igual a 0!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Vendedor_rsv = dataRow("Vendedor_rsv").ToString
                End If

                ' Login_rsv is checked only for presence and copied as given; it is independent of
                ' usuarioLogado.
                If IsNullOrEmptyObject("", dataRow, "Login_rsv") OrElse String.IsNullOrEmpty(dataRow("Login_rsv").ToString) Then
                    retorno.AddMensagem("O campo 'Login_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Login_rsv = dataRow("Login_rsv").ToString
                End If

                ' A date equal to Date.MinValue is treated as not informed, the same as a missing
                ' or empty value.
                If IsNullOrEmptyObject("", dataRow, "Data_rsv") OrElse String.IsNullOrEmpty(dataRow("Data_rsv").ToString) OrElse dataRow("Data_rsv") = Date.MinValue Then
                    retorno.AddMensagem("O campo 'Data_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Data_rsv = dataRow("Data_rsv").ToString
                End If

                ' Periodo_rsv and TempoIndet_rsv default to 0 when missing, with no check of
                ' supplied values.
                If IsNullOrEmptyObject("", dataRow, "Periodo_rsv") Then
                    oReservaNova.Periodo_rsv = 0
                Else
                    oReservaNova.Periodo_rsv = dataRow("Periodo_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "TempoIndet_rsv") Then
                    oReservaNova.TempoIndet_rsv = 0
                Else
                    oReservaNova.TempoIndet_rsv = dataRow("TempoIndet_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "Cliente_rsv") OrElse String.IsNullOrEmpty(dataRow("Cliente_rsv").ToString) Then
                    retorno.AddMensagem("O campo 'Cliente_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Cliente_rsv = dataRow("Cliente_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "Fone_rsv") OrElse String.IsNullOrEmpty(dataRow("Fone_rsv").ToString) Then
                    retorno.AddMensagem("O campo 'Fone_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Fone_rsv = dataRow("Fone_rsv").ToString
                End If

                ' Status_rsv must be numeric text; its value later drives the fee rule for status
                ' 5 and the event name in GravarReserva.
                If IsNullOrEmptyObject("", dataRow, "Status_rsv") OrElse String.IsNullOrEmpty(dataRow("Status_rsv").ToString) OrElse Not IsNumeric(dataRow("Status_rsv").ToString) Then
                    retorno.AddMensagem("O campo 'Status_rsv' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oReservaNova.Status_rsv = dataRow("Status_rsv").ToString
                End If

                ' A missing or non-numeric proposal is an error only when the company's
                ' "WUsaPropostaReserva" configuration equals "1"; otherwise the column is null.
                ' Empresa_rsv is already set here because the company check returns early.
                If (IsNullOrEmptyObject("", dataRow, "NumProposta_rsv") OrElse String.IsNullOrEmpty(dataRow("NumProposta_rsv").ToString) OrElse Not IsNumeric(dataRow("NumProposta_rsv").ToString)) Then
                    If objConfig.ConsultaConfigEmpresa(oReservaNova.Empresa_rsv, "WUsaPropostaReserva") = "1" Then
                        retorno.AddMensagem("O campo 'NumProposta_rsv' não foi informado! O mesmo é obrigatório segundo a configuração da empresa!'")
                        retorno.Sucesso = False
                    Else
                        oReservaNova.SetColumnNull("NumProposta_rsv")
                    End If
                Else
                    oReservaNova.NumProposta_rsv = dataRow("NumProposta_rsv").ToString

                    ' A proposal number of 0 skips all three checks. A positive one must belong to
                    ' a proposal block of the unit's work (Obra_unid), must not be cancelled and
                    ' must not be used by another reservation; each failure adds its own message.
                    If oReservaNova.NumProposta_rsv > 0 Then

                        If oGerPropostaVenda.ConsultarPropostaBloco(oReservaNova.Empresa_rsv, unidPer.Obra_unid, oReservaNova.NumProposta_rsv).RowCount = 0 Then
                            retorno.AddMensagem("O número da proposta digitada não pertence a um intervalo válido!")
                            retorno.Sucesso = False
                        End If

                        If oGerPropostaVenda.VerificaPropostaCancelada(oReservaNova.Empresa_rsv, unidPer.Obra_unid, oReservaNova.NumProposta_rsv) Then
                            retorno.AddMensagem("A proposta utilizada está cancelada!")
                            retorno.Sucesso = False
                        End If

                        ' Using disposes the table after the check. Any row found counts as a
                        ' conflict, and the message names the first match, e.g. "Reserva: 12,
                        ' Produto: 3, Personalização: 4".
                        Using dtRetorno = MetodosGerais.RetornaDataSet(oGerReserva.ConsultaReservaPorProposta(oReservaNova.Empresa_rsv, unidPer.Obra_unid, oReservaNova.NumProposta_rsv).DefaultView, "Reserva").Tables(0)
                            If dtRetorno.Rows.Count > 0 Then
                                retorno.AddMensagem("A proposta selecionada está sendo utilizado por outra reserva!" & vbCrLf & "Reserva: " & dtRetorno.Rows(0).Item("Num_rsv").ToString & ", Produto: " & dtRetorno.Rows(0).Item("NumProd_rsv").ToString & ", Personalização: " & dtRetorno.Rows(0).Item("NumPer_rsv").ToString)
                                retorno.Sucesso = False
                            End If
                        End Using
                    End If
                End If

                ' Both flags default to False when missing; ReservaPaga_rsv is set before the
                ' confirmation block, which reads it.
                If IsNullOrEmptyObject("", dataRow, "GeraTaxaReserva_rsv") Then
                    oReservaNova.GeraTaxaReserva_rsv = False
                Else
                    oReservaNova.GeraTaxaReserva_rsv = dataRow("GeraTaxaReserva_rsv").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "ReservaPaga_rsv") Then
                    oReservaNova.ReservaPaga_rsv = False
                Else
                    oReservaNova.ReservaPaga_rsv = dataRow("ReservaPaga_rsv").ToString
                End If

                ' An empty confirmation date nulls all four confirmation columns. Otherwise a new
                ' reservation is confirmed now by the logged-in user with NumConf_rsv 0, whatever
                ' date was sent, while an alteration keeps the date, user and number from the row.
                If IsNullOrEmptyObject("", dataRow, "DataConfir_rsv") OrElse String.IsNullOrEmpty(dataRow("DataConfir_rsv").ToString) OrElse dataRow("DataConfir_rsv") = Date.MinValue Then
                    oReservaNova.SetColumnNull("DataConfir_rsv")
                    oReservaNova.SetColumnNull("UsrConfir_rsv")
                    oReservaNova.SetColumnNull("CodPesConfir_rsv")
                    oReservaNova.SetColumnNull("NumConf_rsv")
                Else
                    If novaReserva = True Then
                        oReservaNova.DataConfir_rsv = Now
                        oReservaNova.UsrConfir_rsv = usuarioLogado

                        If IsNullOrEmptyObject("", dataRow, "CodPesConfir_rsv") OrElse Integer.Parse(dataRow("CodPesConfir_rsv").ToString) = 0 Then
                            oReservaNova.SetColumnNull("CodPesConfir_rsv")
                        Else
                            oReservaNova.CodPesConfir_rsv = dataRow("CodPesConfir_rsv").ToString
                        End If

                        oReservaNova.NumConf_rsv = 0
                    Else
                        oReservaNova.DataConfir_rsv = dataRow("DataConfir_rsv").ToString
                        oReservaNova.UsrConfir_rsv = dataRow("UsrConfir_rsv").ToString

                        If IsNullOrEmptyObject("", dataRow, "CodPesConfir_rsv") OrElse Integer.Parse(dataRow("CodPesConfir_rsv").ToString) = 0 Then
                            oReservaNova.SetColumnNull("CodPesConfir_rsv")
                        Else
                            oReservaNova.CodPesConfir_rsv = dataRow("CodPesConfir_rsv").ToString
                        End If

                        oReservaNova.NumConf_rsv = dataRow("NumConf_rsv").ToString

                    End If

                    ' Evaluated only for a confirmed reservation. Example: status 5, contract type
                    ' 2, GeraTaxaReserva_rsv and ReservaPaga_rsv both False, and "WReservaComTaxa"
                    ' = "1": the fee flag is forced to True and the unpaid reservation is refused.
                    If oReservaNova.Status_rsv = 5 AndAlso (oReservaNova.GeraTaxaReserva_rsv Or statusContratoUnid = 1 Or statusContratoUnid = 2 Or statusContratoUnid = 5) Then

                        oReservaNova.GeraTaxaReserva_rsv = True


                        If objConfig.ConsultaConfigEmpresa(oReservaNova.Empresa_rsv, "WReservaComTaxa") = "1" AndAlso oReservaNova.ReservaPaga_rsv = False Then
                            retorno.AddMensagem("Não será possível confirmar a reserva sem o pagamento da taxa de reserva (Configuração da empresa). *** Gerar reserva, em caso de aluguel, somente com pagamento de taxa de reserva ***")
                            retorno.Sucesso = False
                        End If
                    End If
                End If

                ' A supplied cancellation date only signals the cancellation: the stored date is
                ' the current time and the user is usuarioLogado.
                If IsNullOrEmptyObject("", dataRow, "DataCancel_rsv") OrElse String.IsNullOrEmpty(dataRow("DataCancel_rsv").ToString) OrElse dataRow("DataCancel_rsv") = Date.MinValue Then
                    oReservaNova.SetColumnNull("DataCancel_rsv")
                    oReservaNova.SetColumnNull("UsrCancel_rsv")
                Else
                    oReservaNova.DataCancel_rsv = DateTime.Now()
                    oReservaNova.UsrCancel_rsv = usuarioLogado
                End If

                ' A paid reservation needs a nonzero Banco_rsv and Conta_rsv, NumEs_rsv defaults
                ' to 0 and EntSai_rsv is 0; an unpaid one stores all four as null.
                ' ValidarEPreencherTaxa may later overwrite bank, account and NumEs.
                If oReservaNova.ReservaPaga_rsv Then

                    If IsNullOrEmptyObject("", dataRow, "NumEs_rsv") Then
                        oReservaNova.NumEs_rsv = 0
                    Else
                        oReservaNova.NumEs_rsv = dataRow("NumEs_rsv").ToString
                    End If

                    If IsNullOrEmptyObject("", dataRow, "Banco_rsv") OrElse Integer.Parse(dataRow("Banco_rsv").ToString) = 0 Then
                        retorno.AddMensagem("O campo 'Banco_rsv' é obrigatório para reservas que estão pagas!")
                        retorno.Sucesso = False
                    Else
                        oReservaNova.Banco_rsv = dataRow("Banco_rsv").ToString
                    End If

                    If IsNullOrEmptyObject("", dataRow, "Conta_rsv") OrElse Integer.Parse(dataRow("Conta_rsv").ToString) = 0 Then
                        retorno.AddMensagem("O campo 'Conta_rsv' é obrigatório para reservas que estão pagas!")
                        retorno.Sucesso = False

                    Else
                        oReservaNova.Conta_rsv = dataRow("Conta_rsv").ToString
                    End If

                    oReservaNova.EntSai_rsv = 0

                Else
                    oReservaNova.SetColumnNull("Banco_rsv")
                    oReservaNova.SetColumnNull("Conta_rsv")
                    oReservaNova.SetColumnNull("NumEs_rsv")
                    oReservaNova.SetColumnNull("EntSai_rsv")
                End If

                ' ValReserva_rsv defaults to 0 when missing; no range check is made here.
                If IsNullOrEmptyObject("", dataRow, "ValReserva_rsv") Then
                    oReservaNova.ValReserva_rsv = 0
                Else
                    oReservaNova.ValReserva_rsv = dataRow("ValReserva_rsv").ToString
                End If

                ' On inclusion a missing DataCad_rsv becomes the current date and time; on
                ' alteration it must be supplied.
                If IsNullOrEmptyObject("", dataRow, "DataCad_rsv") OrElse String.IsNullOrEmpty(dataRow("DataCad_rsv").ToString) OrElse dataRow("DataCad_rsv") = Date.MinValue Then
                    If novaReserva Then
                        oReservaNova.DataCad_rsv = DateTime.Now
                    Else
                        retorno.AddMensagem("O campo 'DataCad_rsv' é obrigatório para alteração da reserva!")
                        retorno.Sucesso = False
                    End If

                Else
                    oReservaNova.DataCad_rsv = dataRow("DataCad_rsv").ToString
                End If

                ' Reached even when checks failed; the caller decides by retorno.Sucesso.
                oReservaInfo = oReservaNova

            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its stack trace, so
                ' parse and lookup errors reach GravarReserva's handlers unchanged.
                Throw
            End Try

            Return oReservaInfo

        End Function

        ''' <summary>
        ''' Builds the fee entry from the first "taxa" row. The company comes from the reservation
        ''' and the user is always usuarioLogado. Bank, account and entry number are also written
        ''' into oReserva so the reservation and the entry agree. As in ValidarEPreencherReserva,
        ''' problems are collected in retorno without stopping, and an unparseable number throws.
        ''' </summary>
        Private Function ValidarEPreencherTaxa(dataRow As DataRow, ByRef retorno As Talledex.UAU.Comp.ResultadoExecucao, ByRef oReserva As ReservaInfo, usuarioLogado As String) As EntSaiEmpAplicInfo

            Dim oEntSai As EntSaiEmpAplicInfo, oEntSaiNovo As New EntSaiEmpAplicInfo
            Dim objConfig As New GerConfiguracoesUAU

            Try

                oEntSaiNovo.Empresa_es = oReserva.Empresa_rsv

                ' Banco_es must be nonzero; Conta_es below is checked only for presence and empty
                ' text, with no numeric parse.
                If IsNullOrEmptyObject("", dataRow, "Banco_es") OrElse String.IsNullOrEmpty(dataRow("Banco_es").ToString) OrElse Integer.Parse(dataRow("Banco_es").ToString) = 0 Then
                    retorno.AddMensagem("O campo 'Banco_es' não foi informado ou está igual a 0!'")
                    retorno.Sucesso = False
                Else
                    oEntSaiNovo.Banco_es = dataRow("Banco_es").ToString
                    oReserva.Banco_rsv = dataRow("Banco_es").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "Conta_es") OrElse String.IsNullOrEmpty(dataRow("Conta_es").ToString) Then
                    retorno.AddMensagem("O campo 'Conta_es' não foi informado ou está igual a 0!'")
                    retorno.Sucesso = False
                Else
                    oEntSaiNovo.Conta_es = dataRow("Conta_es").ToString
                    oReserva.Conta_rsv = dataRow("Conta_es").ToString
                End If


                ' Missing, empty or 0 gives 0; the result is copied to NumEs_rsv in every case.
                If IsNullOrEmptyObject("", dataRow, "Num_es") OrElse String.IsNullOrEmpty(dataRow("Num_es").ToString) OrElse Integer.Parse(dataRow("Num_es").ToString) = 0 Then
                    oEntSaiNovo.Num_es = 0
                Else
                    oEntSaiNovo.Num_es = dataRow("Num_es").ToString
                End If
                oReserva.NumEs_rsv = oEntSaiNovo.Num_es

                ' Fixed at 0, the same value set in EntSai_rsv for paid reservations.
                oEntSaiNovo.EntSai_es = 0


                If IsNullOrEmptyObject("", dataRow, "Obra_es") OrElse String.IsNullOrEmpty(dataRow("Obra_es").ToString) Then
                    oEntSaiNovo.SetColumnNull("Obra_es")
                Else
                    oEntSaiNovo.Obra_es = dataRow("Obra_es").ToString
                End If

                ' Data_es is required, and Date.MinValue counts as missing.
                If IsNullOrEmptyObject("", dataRow, "Data_es") OrElse String.IsNullOrEmpty(dataRow("Data_es").ToString) OrElse dataRow("Data_es") = Date.MinValue Then
                    retorno.AddMensagem("O campo 'Data_es' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oEntSaiNovo.Data_es = dataRow("Data_es").ToString
                End If

                oEntSaiNovo.Usuario_es = usuarioLogado

                ' Valor_es defaults to 0 when missing; it is not compared with ValReserva_rsv
                ' here.
                If IsNullOrEmptyObject("", dataRow, "Valor_es") OrElse String.IsNullOrEmpty(dataRow("Valor_es").ToString) Then
                    oEntSaiNovo.Valor_es = 0
                Else
                    oEntSaiNovo.Valor_es = dataRow("Valor_es").ToString
                End If


                ' Natureza_es and Cap_es are required; their values are not checked against any
                ' lookup here.
                If IsNullOrEmptyObject("", dataRow, "Natureza_es") OrElse String.IsNullOrEmpty(dataRow("Natureza_es").ToString) Then
                    retorno.AddMensagem("O campo 'Natureza_es' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oEntSaiNovo.Natureza_es = dataRow("Natureza_es").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "Cap_es") OrElse String.IsNullOrEmpty(dataRow("Cap_es").ToString) Then
                    retorno.AddMensagem("O campo 'Cap_es' não foi informado!'")
                    retorno.Sucesso = False
                Else
                    oEntSaiNovo.Cap_es = dataRow("Cap_es").ToString
                End If


                ' MesPL_es, NumDoc_es and Emissao_es are optional and stored as null when missing.
                If IsNullOrEmptyObject("", dataRow, "MesPL_es") OrElse String.IsNullOrEmpty(dataRow("MesPL_es").ToString) Then
                    oEntSaiNovo.SetColumnNull("MesPL_es")
                Else
                    oEntSaiNovo.MesPL_es = dataRow("MesPL_es").ToString
                End If

                If IsNullOrEmptyObject("", dataRow, "NumDoc_es") OrElse String.IsNullOrEmpty(dataRow("NumDoc_es").ToString) Then
                    oEntSaiNovo.SetColumnNull("NumDoc_es")
                Else
                    oEntSaiNovo.NumDoc_es = dataRow("NumDoc_es").ToString
                End If


                If IsNullOrEmptyObject("", dataRow, "Emissao_es") OrElse String.IsNullOrEmpty(dataRow("Emissao_es").ToString) Then
                    oEntSaiNovo.SetColumnNull("Emissao_es")
                Else
                    oEntSaiNovo.Emissao_es = dataRow("Emissao_es").ToString
                End If

                ' History text is required only when the company's "WHistoricoContabil"
                ' configuration, upper-cased, equals "SIM", so "sim" and "Sim" also require it;
                ' otherwise a missing value is null.
                If IsNullOrEmptyObject("", dataRow, "HistLanc_es") OrElse String.IsNullOrEmpty(dataRow("HistLanc_es").ToString) Then
                    If objConfig.ConsultaConfigEmpresa(oReserva.Empresa_rsv, "WHistoricoContabil").ToUpper = "SIM" Then
                        retorno.AddMensagem("O campo 'HistLanc_es' não foi informado!. O mesmo é obrigatório segundo a configuração da empresa!'")
                        retorno.Sucesso = False
                    Else
                        oEntSaiNovo.SetColumnNull("HistLanc_es")
                    End If
                Else
                    oEntSaiNovo.HistLanc_es = dataRow("HistLanc_es").ToString
                End If


                ' CategMovFin_es is optional and stored as null when missing.
                If IsNullOrEmptyObject("", dataRow, "CategMovFin_es") OrElse String.IsNullOrEmpty(dataRow("CategMovFin_es").ToString) Then
                    oEntSaiNovo.SetColumnNull("CategMovFin_es")
                Else
                    oEntSaiNovo.CategMovFin_es = dataRow("CategMovFin_es").ToString
                End If


                ' Defaults to Date.Today, a date without time, whereas DataCad_rsv defaults to
                ' DateTime.Now with time.
                If IsNullOrEmptyObject("", dataRow, "DataCad_es") OrElse String.IsNullOrEmpty(dataRow("DataCad_es").ToString) OrElse dataRow("DataCad_es") = Date.MinValue Then
                    oEntSaiNovo.DataCad_es = Date.Today
                Else
                    oEntSaiNovo.DataCad_es = dataRow("DataCad_es").ToString
                End If

                ' The entry is always marked as manual, whatever the row holds.
                oEntSaiNovo.LancManual_es = True

                oEntSai = oEntSaiNovo

            Catch ex As Exception
                ' Rethrows unchanged; GravarReserva maps the exception to 400 or to a server
                ' error.
                Throw
            End Try

            ' Returned even when checks failed; GravarReserva answers 400 when retorno.Sucesso is
            ' False.
            Return oEntSai

        End Function

    End Class
End Namespace
