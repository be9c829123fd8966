' Converts between API proposal models and the repository's proposal collections, and exposes
' cancel and read-by-number endpoints on the proposal controller. Two private builders turn
' request data (CAP entries and shopping-lease data) into repository collections tagged with a
' proposal number. CancelarProposta passes the request to GerPropostaVenda and treats any returned
' text as a refusal. ConsultarPropostaPorId checks permission, loads the proposal header, checks
' access to its company and work, then queries each related table in turn. It fills the matching
' section of one GravarPropostaRequest only when that table returned rows.
Imports System.Web.Http
Imports UAUApi.Models
Imports Talledex.UAU.Comp
Imports UAU.Geral.AppService
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Talledex.UAU.Repositorio
Imports System.Web
Imports Dradevio.Utils
Imports Talledex.UAU.Vendas.Gerenciadores
Imports UAU.Infra.Entidades
Imports UAUApi.Models.Proposta
Imports UAUApi.Models.ModeloVenda
Imports UAU.Exceptions

Namespace Proposta
Partial Public Class PropostaController
        Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Builds one PropostaCAPInfo row per entry in capProposta, each carrying the given proposal
    ''' number, CAP type and CAP code, and adds them in list order. An empty list yields an empty
    ''' PropostaCAP collection. The catch block uses a bare Throw, so the original exception and its
    ''' stack trace reach the caller unchanged.
    ''' </summary>
    Private Function PeencherDadosPropostaCap(capProposta As List(Of capProposta), numProposta As Integer) As PropostaCAP

        Dim objPropostaCap = New PropostaCAP

        Try

            For Each itemCap In capProposta
                Dim objPropostaCapInfo = New PropostaCAPInfo

                If numProposta.Equals(0) Then
                    objPropostaCapInfo.NumProp_pcap = 0
                Else
                    objPropostaCapInfo.NumProp_pcap = numProposta
                End If
                ' Only the type and code are taken from each item; the proposal number comes from
                ' the parameter, so every row in one call shares the same number.
                objPropostaCapInfo.NumTipoCap_pcap = itemCap.tipoCap
                objPropostaCapInfo.CAP_pcap = itemCap.codigoCAP
                objPropostaCap.AddNew(objPropostaCapInfo)
                ' The view filter is reset after every add, so the collection's view is left
                ' unfiltered when it is returned.
                objPropostaCap.DefaultView.Filter = ""
            Next
            Return objPropostaCap
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Produces a single-row PropostaShopping from the request's shopping section. Fields are
    ''' copied one to one from the model, except the proposal number and company, which come from
    ''' the parameters. A Nothing propostaShopping fails on the first property read and is rethrown
    ''' unchanged.
    ''' </summary>
    Private Function PreencherDadosPropostaShopping(propostaShopping As UAUApi.Models.Proposta.shoppingProposta, numProposta As Integer, codigoEmpresa As Short) As PropostaShopping

        Dim ObjPropostaShopping As New PropostaShopping
        Dim ObjPropostaShoppingInfo As New PropostaShoppingInfo

        Try

            If numProposta.Equals(0) Then
                ObjPropostaShoppingInfo.NumProp_psh = 0
            Else
                ObjPropostaShoppingInfo.NumProp_psh = numProposta
            End If

            ObjPropostaShoppingInfo.CodAtividade_psh = propostaShopping.codigoAtividade
            ObjPropostaShoppingInfo.ContratoCto_psh = propostaShopping.tipoContrato
            ObjPropostaShoppingInfo.BaseAluguelPercentual_psh = propostaShopping.basePercentualAluguel
            ObjPropostaShoppingInfo.Area_psh = propostaShopping.area
            ObjPropostaShoppingInfo.Frente_psh = propostaShopping.frente
            ObjPropostaShoppingInfo.Profundidade_psh = propostaShopping.profundidade
            ObjPropostaShoppingInfo.NumLocal_psh = propostaShopping.numLocal
            ' The company is taken from the caller's codigoEmpresa rather than from the shopping
            ' model.
            ObjPropostaShoppingInfo.EmpresaFlc_psh = codigoEmpresa
            ObjPropostaShoppingInfo.AluguelPercent_psh = propostaShopping.percententualAluguel
            ObjPropostaShoppingInfo.TipoReceitaInformada_psh = propostaShopping.ReceitaInformada
            ObjPropostaShoppingInfo.ValPercenFPP_psh = propostaShopping.PercentualFPP


            ObjPropostaShopping.AddNew(ObjPropostaShoppingInfo)

            Return ObjPropostaShopping

        Catch ex As Exception
            Throw
        End Try

    End Function

    <Route("CancelarProposta")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function CancelarProposta(request As CancelarPropostaRequest) As IHttpActionResult
        ' Cancels through GerPropostaVenda.CancelarProposta, which returns a message string. The
        ' flags on the request (cancelarVendida, ExcluirBoletos) are passed straight through.
        Dim GerPropostaVenda As New GerPropostaVenda
        Dim objPropostaVendaCFI As New PropostaVenda
        Dim GerPermissoes As New GerPermissoes
        Dim GerObra As New GerObras
        Dim objPessoas As New GerPessoas
        Dim objPessoa As New Talledex.UAU.Repositorio.Pessoas
        Dim loginUsuario, vRes As String
        Dim mensagemErro As String = String.Empty

        Try

            loginUsuario = AutenticadorHandler.UsuarioAutenticado

            ' The login is upper-cased before it is passed on, the same form
            ' ConsultarPropostaPorId uses for its permission and access checks.
            vRes = GerPropostaVenda.CancelarProposta(request.numeroProposta, loginUsuario.ToUpper, request.cancelarVendida, request.ExcluirBoletos)

            ' Any non-empty text from the manager is a business refusal and goes back as 400 with
            ' that text. Only an empty result counts as success.
            If vRes <> "" Then
                Return ResponseHandler.BadRequest(vRes, "")
            End If

            Return Ok("Proposta cancelada com sucesso.")
        Catch ex As Exception
            ' Exceptions from authentication lookup or the manager are mapped to a server-error
            ' response instead of propagating.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


    <Route("ConsultarPropostaPorId")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Consultar proposta de venda.", GetType(GravarPropostaRequest))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function ConsultarPropostaPorId(request As ConsultarDadosPropostaVendaRequest) As IHttpActionResult
        ' Returns a stored proposal in the shape of GravarPropostaRequest. Sections whose table
        ' has no rows are left unset, so clients must treat each list as possibly Nothing.
        Dim msg As String = String.Empty

        Try

            Dim loginUsuario As String = AutenticadorHandler.UsuarioAutenticado.ToUpper
            Dim dtPropostas As DataTable
            Dim GerPropostaVenda As New GerPropostaVenda
            Dim gerPermissoes As New GerPermissoes
            Dim GerComissao As New GerComissao
            Dim GerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim objPropostaVenda As New PropostaVenda
            Dim objPropostaClientes As New PropostaClientes
            Dim objPropostaItens As PropostaItens
            Dim objPropostaComissao As PropostaComissao
            Dim objPropostaLogParc As PropostaLogParc
            Dim objPropostaModeloParc As PropostaModeloParc
            Dim objPropostaPlanoIndex As PropostaPlanoIndexador
            Dim objPropostaParcela As PropostaParcela
            Dim objPropostaCAP As New PropostaCAP
            Dim objPropostaVendaSeguro As PropostaVendaSeguro
            Dim objPropostaComissaoParc As PropostaComissaoParcelamento
            Dim objPropostaCustasRetencaoParc As PropostaCustasRetencaoParcela
            Dim objPropostaCustasRetencao As PropostaCustasRetencao
            Dim objPropostaShopping As PropostaShopping

            Dim propostaRetorno As New GravarPropostaRequest

            'Permissão
            If Not gerPermissoes.PossuiPermissao(loginUsuario, "CRPROPOSTAVENDA", EnumPermissaoUAU.Consulta) Then
                msg = "O usuário de login [" & loginUsuario & "] não possui permissão para Consulta no programa CRPROPOSTAVENDA."
            End If

            ' A missing Consulta permission on CRPROPOSTAVENDA returns 400 through
            ' ApiController.BadRequest. No repository query runs in that case.
            If Not String.IsNullOrEmpty(msg) Then
                Return BadRequest(msg)
            End If

            ' The header is read first because the access check and the parcel recalculation below
            ' both need its Empresa_pven and Obra_pven fields. EOF here means no proposal has that
            ' number.
            objPropostaVenda = GerPropostaVenda.ConsultarPropostaVendaPorChave(request.numProposta)

            If Not objPropostaVenda.DefaultView.EOF Then
                ' The access check runs on the header's company and work for this login. A
                ' non-empty message stops the request before any related data is read. A DBNull in
                ' either field makes the CShort/CStr conversion throw, which ends in the
                ' server-error path.
                msg = GerPropostaVenda.ValidaConsultarProposta(CShort(objPropostaVenda.DefaultView.Fields("Empresa_pven").Value), CStr(objPropostaVenda.DefaultView.Fields("Obra_pven").Value), loginUsuario)

                If Not String.IsNullOrEmpty(msg) Then
                    Return BadRequest(msg)
                End If

                propostaRetorno.proposta = PreencherDadosProposta(objPropostaVenda)

                objPropostaClientes = GerPropostaVenda.ConsultarPropostaClientes(request.numProposta)
                propostaRetorno.propostaCliente = New List(Of propostaCliente)
                propostaRetorno.propostaCliente = PreencherDadosClienteProposta(objPropostaClientes)

                objPropostaItens = New PropostaItens
                objPropostaItens = GerPropostaVenda.ConsultarPropostaItens(request.numProposta)

                ' Each related table follows the same pattern: query by proposal number, and map
                ' it only when the view is not at EOF. The New assigned just before the query is
                ' replaced by the query result.
                If Not objPropostaItens.DefaultView.EOF Then
                    propostaRetorno.propostaItens = New List(Of itensProposta)
                    propostaRetorno.propostaItens = PreencherDadosItensProposta(objPropostaItens)
                End If

                objPropostaComissao = New PropostaComissao
                objPropostaComissao = GerPropostaVenda.ConsultarPropostaComissao(request.numProposta)

                If Not objPropostaComissao.DefaultView.EOF Then
                    propostaRetorno.propostaComissao = New List(Of comissaoProposta)
                    propostaRetorno.propostaComissao = PreencherDadosComissaoProposta(objPropostaComissao)
                End If

                objPropostaPlanoIndex = New PropostaPlanoIndexador
                objPropostaPlanoIndex = GerPropostaVenda.ConsultarPropostaPlanoIndexador(request.numProposta)

                If Not objPropostaPlanoIndex.DefaultView.EOF Then
                    propostaRetorno.propostaPlanoIndex = New List(Of propostaPlanoIndex)
                    propostaRetorno.propostaPlanoIndex = PreencherDadosPlanoIndexProposta(objPropostaPlanoIndex)
                End If

                objPropostaParcela = New PropostaParcela
                ' Stored parcels are requested ordered by date.
                objPropostaParcela = GerPropostaVenda.ConsultarPropostaParcela(request.numProposta, GerPropostaVenda.EnumOrderPropostaParcela.Data, False)

                If Not objPropostaParcela.DefaultView.EOF Then

                    propostaRetorno.propostaPacelasGeradas = New List(Of Models.ModeloVenda.PropostaParcelasGeradas)

                    ' Parcels are recalculated only when valorAntecipado is given and dataCalculo
                    ' holds a non-default date. Otherwise the stored parcels are mapped as they
                    ' are. For example, a dataCalculo with a null valorAntecipado still returns
                    ' the stored parcels.
                    If request.valorAntecipado IsNot Nothing AndAlso request.dataCalculo IsNot Nothing AndAlso request.dataCalculo.Value <> Nothing Then
                        ' The calculation date is passed as both date arguments, with an empty
                        ' string in the fourth position and the proposal number widened to Double.
                        dtPropostas = GerVenda.RetornarParcelasReajustadasProposta(CType(objPropostaVenda.DefaultView.Fields("Empresa_pven").Value, Short),
                            CStr(objPropostaVenda.DefaultView.Fields("Obra_pven").Value), CDbl(request.numProposta), String.Empty, CDate(request.dataCalculo), CDate(request.dataCalculo), CBool(request.valorAntecipado))

                        propostaRetorno.propostaPacelasGeradas = ConverterDataTableParaLista(dtPropostas)
                    Else
                        propostaRetorno.propostaPacelasGeradas = PreencherDadosParcelasProposta(objPropostaParcela)
                    End If

                End If

                objPropostaLogParc = New PropostaLogParc
                ' The parcel log is queried with an empty second filter argument. When it has
                ' rows, the parameter list is filled here and then adjusted further down against
                ' the proposal's net total.
                objPropostaLogParc = GerPropostaVenda.ConsultarPropostaLogParc(request.numProposta, "")

                If Not objPropostaLogParc.DefaultView.EOF Then
                    propostaRetorno.propostaParamParcelas = New List(Of propostaParametroParcelas)
                    propostaRetorno.propostaParamParcelas = PreencherDadosParamParcelasProposta(objPropostaLogParc)
                End If

                objPropostaModeloParc = New PropostaModeloParc
                objPropostaModeloParc = GerPropostaVenda.ConsultarPropostaModeloParc(request.numProposta)

                If Not objPropostaModeloParc.DefaultView.EOF Then
                    propostaRetorno.propostaParamModeloParcelas = New List(Of Models.ModeloVenda.PropostaParamModeloVenda)
                    propostaRetorno.propostaParamModeloParcelas = PreencherDadosParamModeloParcelasProposta(objPropostaModeloParc)
                End If

                ' Must stay after the proposal header and the parcel log are filled, since it
                ' reads both. The net total is total plus surcharge minus discount; for example
                ' 100000 + 2000 - 5000 gives 97000. With an empty parcel log the parameter list
                ' was never set, and there is nothing to adjust.
                If Not IsNothing(propostaRetorno.propostaParamParcelas) Then
                    RetirarDifParamParcelas(propostaRetorno.propostaParamParcelas, propostaRetorno.proposta.valorTotalProposta + propostaRetorno.proposta.acrescimo - propostaRetorno.proposta.desconto)
                End If

                objPropostaVendaSeguro = New PropostaVendaSeguro
                objPropostaVendaSeguro = GerPropostaVenda.ConsultarPropostaVendaSeguro(request.numProposta)

                If Not objPropostaVendaSeguro.DefaultView.EOF Then
                    propostaRetorno.propostaSeguro = New List(Of propostaSeguro)
                    propostaRetorno.propostaSeguro = PreencherDadosSeguroProposta(objPropostaVendaSeguro)
                End If

                objPropostaComissaoParc = New PropostaComissaoParcelamento
                ' Commission installments come from GerComissao rather than GerPropostaVenda, but
                ' they are keyed by the same proposal number.
                objPropostaComissaoParc = GerComissao.ConsultarPropComisParc(request.numProposta)

                If Not objPropostaComissaoParc.DefaultView.EOF Then
                    propostaRetorno.propostaComissaoParc = New List(Of Models.Proposta.ComissaoParcelamento)()
                    propostaRetorno.propostaComissaoParc = PreencherDadosComissaoParcProposta(objPropostaComissaoParc)
                End If

                objPropostaCustasRetencaoParc = New PropostaCustasRetencaoParcela
                objPropostaCustasRetencaoParc = GerPropostaVenda.ConsultarPropostaCustasRetencaoParc(request.numProposta)

                If Not objPropostaCustasRetencaoParc.DefaultView.EOF Then
                    propostaRetorno.propostaCustasRetencaoParcela = New List(Of PropostaCustasRetencaoParc)()
                    propostaRetorno.propostaCustasRetencaoParcela = PreencherDadosCustasParcProposta(objPropostaCustasRetencaoParc)
                End If

                objPropostaCustasRetencao = New PropostaCustasRetencao()
                objPropostaCustasRetencao = GerPropostaVenda.ConsultarPropostaCustasRetencao(request.numProposta)

                ' Unlike the other sections, the helper's result is assigned directly with no
                ' empty list created first.
                If Not objPropostaCustasRetencao.DefaultView.EOF Then
                    propostaRetorno.propostaCustasRetencao = PreencherDadosCustasProposta(objPropostaCustasRetencao)
                End If

                objPropostaShopping = New PropostaShopping()
                objPropostaShopping = GerPropostaVenda.ConsultarPropostaShopping(request.numProposta)

                If Not objPropostaShopping.DefaultView.EOF Then
                    propostaRetorno.propostaShopping = PreencherDadosShoppingroposta(objPropostaShopping)
                End If

                ' The CAP query result is used directly. The PropostaCAP created at declaration is
                ' only a placeholder until this assignment.
                objPropostaCAP = GerPropostaVenda.ConsultarPropostaCAP(request.numProposta)

                If Not objPropostaCAP.DefaultView.EOF Then
                    propostaRetorno.propostaCap = New List(Of capProposta)
                    propostaRetorno.propostaCap = PreencherDadosCAPProposta(objPropostaCAP)
                End If
            Else
                ' The not-found message echoes the requested number. For example, numProposta 123
                ' gives "A proposta com o número 123 não foi encontrada..." as a 400 response.
                Return BadRequest($"A proposta com o número {request.numProposta} não foi encontrada. Verifique se o número está correto e tente novamente.")
            End If

            ' Returns the assembled model. Every section whose table was empty is still Nothing.
            Return Ok(propostaRetorno)
        Catch ex As Exception
            ' Any exception raised while querying or mapping a section ends here, so a partly
            ' filled model is never returned.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
