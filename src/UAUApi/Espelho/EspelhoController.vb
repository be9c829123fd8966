' Exposes HTTP endpoints for the units of a sales layout. Each action reads a request model and
' either builds SQL text itself or hands the fields to a Talledex.UAU.Comp component. Results come
' back as JSON through RetornaDataSetJson or as a plain object through Ok. Read actions that take
' client-written filter text first screen it with Utilitarios.BloquearInjection; the others are
' keyed by company, product and unit number. Write actions follow a fixed order: authorise the
' authenticated user, load the unit by its key, validate the change, then call the component that
' persists it. No state is kept between calls, and each action's main work sits in a Try that
' turns any exception into ResponseHandler.ServerError.
Imports System.ComponentModel.DataAnnotations
Imports System.Net
Imports System.Web.Http
Imports FluentValidation.WebApi
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Espelho
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Data.OleDb
Namespace Espelho
    ''' <summary>
    ''' The version comes from the URL segment, so each action is reached at api/v{version}/Espelho/
    ''' followed by its Route name.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Espelho")>
    Public Class EspelhoController
        Inherits ApiController
        ''' <summary>
        ''' Builds one grouped SELECT over UnidadePer from four caller-supplied SQL fragments, runs
        ''' it through MetodosGerais.RetornaDataSet, and returns the rows as JSON. The fragments go
        ''' into the text verbatim, so the caller must send valid SQL pieces for the column list,
        ''' the condition, the status list and the grouping/ordering columns.
        ''' </summary>
        <Route("BuscaDadosEspelho")>
        Public Function BuscaDadosEspelho(request As BuscaDadosEspelhoRequest) As IHttpActionResult
            Dim strCommand As New Text.StringBuilder
            Try
                ' Each of the four fragments is coalesced to "" only for this check. If any one is
                ' flagged, the whole request is rejected before any SQL is built.
                If Utilitarios.BloquearInjection(If(request.campos_person, "")) OrElse
                   Utilitarios.BloquearInjection(If(request.where_campos, "")) OrElse
                   Utilitarios.BloquearInjection(If(request.status_per, "")) OrElse
                   Utilitarios.BloquearInjection(If(request.ordena_person, "")) Then
                    Return ResponseHandler.BadRequest("A condição só permite WHERE simples! Não pode ser usado SELECT ou UPDATE, etc.")
                End If

                ' The caller's columns come before the fixed columns. Because the query groups,
                ' every column named here must be an aggregate or appear in ordena_person, which
                ' is the only caller text added to GROUP BY.
                strCommand.Append("SELECT " & request.campos_person & ", ")
                strCommand.Append("Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Item_ppl, ")
                strCommand.Append("Vendido_Unid, Identificador_unid, ")
                ' Max collapses the several PlanProd rows that can match one unit into a single
                ' value per group, so the commission, contract and control columns do not split
                ' the group.
                strCommand.Append("Max(PorcentComissao_ppl) as PorcentComissao_ppl, ")
                strCommand.Append("Max(Contrato_ppl) as Contrato_ppl, Max(Controle_ppl) as Controle_ppl, ")
                ' Gives 1 when a PlanProd row matched the unit and 0 when the LEFT JOIN found
                ' none, for example a unit whose plan row has QtdeVen_ppl = 0.
                strCommand.Append("CASE WHEN PlanProd.Empresa_ppl IS NULL THEN 0 ELSE 1 END AS 'PlanProd', ")
                ' Units without a UnidadeDetalhe row report contract type 0 instead of NULL.
                strCommand.Append("CASE WHEN TipoContrato_udt IS NULL THEN 0 ELSE TipoContrato_udt END AS 'TipoContrato_udt', ")
                strCommand.Append("PrdSrv.AtInat_psc ")
                strCommand.Append("FROM UnidadePer ")
                ' The quantity and product filters sit in the ON clause rather than in WHERE. They
                ' therefore drop only plan rows, and units without a qualifying plan row are still
                ' returned.
                strCommand.Append("LEFT JOIN PlanProd ")
                strCommand.Append("ON PlanProd.Empresa_ppl = UnidadePer.Empresa_unid ")
                strCommand.Append("AND PlanProd.Obra_ppl = UnidadePer.Obra_unid ")
                strCommand.Append("AND PlanProd.Prod_ppl = UnidadePer.Prod_unid ")
                strCommand.Append("AND PlanProd.QtdeVen_ppl > 0 ")
                strCommand.Append("AND PlanProd.Prod_ppl > 0 ")
                ' The detail row is matched on company, product and unit number only; the work
                ' (Obra) is not part of this join.
                strCommand.Append("LEFT JOIN UnidadeDetalhe ")
                strCommand.Append("ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
                strCommand.Append("AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
                strCommand.Append("AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
                ' PrdSrv is matched on the product number alone, so the AtInat_psc flag is the
                ' same for every unit of a product.
                strCommand.Append("LEFT JOIN PrdSrv ")
                strCommand.Append("ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid ")
                ' where_campos is inserted without the WHERE keyword and ANDed with the status
                ' list. For example, "Empresa_unid = 1" and status_per "0, 1" produce "WHERE
                ' Empresa_unid = 1 AND (Vendido_Unid IN ( 0, 1 ))".
                strCommand.Append("WHERE " & request.where_campos & " AND ")
                strCommand.Append("(Vendido_Unid IN ( " & request.status_per & " )) ")
                ' ordena_person is used twice, as the leading GROUP BY columns and as the whole
                ' ORDER BY, so it must be a column list that is valid in both places, such as
                ' "Obra_unid, Prod_unid".
                strCommand.Append("GROUP BY " & request.ordena_person & ", ")
                strCommand.Append("Identificador_unid, Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, ")
                strCommand.Append("Item_ppl, Vendido_Unid, PlanProd.Empresa_ppl, TipoContrato_udt, PrdSrv.AtInat_psc ")
                strCommand.Append("ORDER BY " & request.ordena_person)

                ' The finished text is executed as-is, and the resulting DataSet is serialized as
                ' the response body.
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(strCommand.ToString))

            Catch ex As Exception
                ' Any failure while building or running the query, including a SQL error caused by
                ' a malformed fragment, is reported as a server error.
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Returns every column of the unit rows for one company, product and work, together with
        ''' their block/stage (ObraBlocoEtapa) data when it exists.
        ''' </summary>
        <Route("ConsultarUnidadePorChaveEObra")>
        Public Function ConsultarUnidadePorChaveEObra(request As ConsultarUnidadePorChaveEObraRequest) As IHttpActionResult

            Try
                ' The company and product are concatenated into the text. The work code is passed
                ' separately as a parameter for the "?" placeholder, with a null work replaced by
                ' "".
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(" SELECT * FROM UnidadePer " &
                                                                " LEFT JOIN ObraBlocoEtapa " &
                                                                "          ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid " &
                                                                "          AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid " &
                                                                "          AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid " &
                                                                " WHERE Empresa_unid = " & request.empresa &
                                                                " AND       Prod_unid = " & request.produto &
                                                                " AND       Obra_unid = ?",
                                                                New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@obra", If(request.obra, ""))},
                                                                CommandType.Text))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Delegates to GerProdutoServico.BuscarProdutosComPersonalizacao and converts the returned
        ''' entity's DefaultView into a DataSet for JSON.
        ''' </summary>
        <Route("ConsultarProdutosComPersonalizacao")>
        Public Function ConsultarProdutosComPersonalizacao(request As ConsultarProdutosComPersonalizacaoRequest) As IHttpActionResult
            Dim sLeg As New Talledex.UAU.Comp.GerProdutoServico
            Dim cProd As New Talledex.UAU.Repositorio.PrdSrv
            Dim ds As Talledex.UAU.DAL.BusinessEntity
            Try
                ds = sLeg.BuscarProdutosComPersonalizacao(request.empresa, request.obra)
                ' The view is handed to RetornaDataSet together with the name "Produto".
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ds.DefaultView, "Produto"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Looks up the reservations for one unit (company, product, unit number) and seller
        ''' through GerReserva, and returns them as JSON.
        ''' </summary>
        <Route("ConsultarReservaVendedor")>
        Public Function ConsultarReservaVendedor(request As ConsultarReservaVendedorRequest) As IHttpActionResult
            Dim sLeg As New Talledex.UAU.Comp.GerReserva
            Dim cProd As New Talledex.UAU.Repositorio.Reserva
            Dim ds As Talledex.UAU.DAL.BusinessEntity
            Try
                ds = sLeg.ConsultarReservaVendedor(request.empresa, request.num_prod, request.num_per, request.vendedor)
                ' The view is handed to RetornaDataSet together with the name "Reserva".
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ds.DefaultView, "Reserva"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Reads the delivery data of one unit through GerPersonalizacoes and returns it as JSON.
        ''' </summary>
        <Route("ConsultarDadosEntregaPersonalizacao")>
        Public Function ConsultarDadosEntregaPersonalizacao(request As ConsultarDadosEntregaPersonalizacaoRequest) As IHttpActionResult

            Dim sLeg As New Talledex.UAU.Comp.GerPersonalizacoes
            Dim cProd As New Talledex.UAU.Repositorio.ObraBlocoEtapa
            Dim ds As Talledex.UAU.DAL.BusinessEntity
            Try
                ds = sLeg.ConsultarDadosEntregaPersonalizacao(request.empresa, request.num_prod, request.num_per)
                ' The view is handed to RetornaDataSet together with the name "ObraBlocoEtapa".
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ds.DefaultView, "ObraBlocoEtapa"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Reads the configuration of one sales layout, identified by company, product and layout
        ''' number, through GerEspelhoVenda.
        ''' </summary>
        <Route("ConsultarConfigEspelhosVenda")>
        Public Function ConsultarConfigEspelhosVenda(request As ConsultarConfigEspelhosVendaRequest) As IHttpActionResult

            Dim geEspelhoVenda As New Talledex.UAU.Comp.GerEspelhoVenda
            Dim ds As Talledex.UAU.DAL.BusinessEntity

            Try
                ds = geEspelhoVenda.BuscaConfigEspelho(request.empresa, request.num_produto, request.num_espelho)
                ' Unlike the other DataSet actions, no name is given to RetornaDataSet here.
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ds.DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Asks GerEspelhoVenda to update the UAU Web image date of one layout. On success it
        ''' answers 200 with no body.
        ''' </summary>
        <Route("AtualizarDataImgUauWeb")>
        Public Function AtualizarDataImgUauWeb(request As AtualizarDataImgUauWebRequest) As IHttpActionResult

            Dim geEspelhoVenda As New Talledex.UAU.Comp.GerEspelhoVenda

            Try
                geEspelhoVenda.AtualizaDataImgUauWeb(request.empresa, request.num_produto, request.num_espelho)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Returns the component's result for a unit's client directly through Ok instead of as a
        ''' converted DataSet. The logged-in user name from the request is passed along with the
        ''' keys.
        ''' </summary>
        <Route("ConsultarClienteUnid")>
        Public Function ConsultarClienteUnid(request As ConsultarClienteUnidRequest) As IHttpActionResult

            Dim geEspelhoVenda As New Talledex.UAU.Comp.GerEspelhoVenda

            Try
                Return Ok(geEspelhoVenda.ConsultaClienteUnid(request.empresa, request.obra, request.cod_prod, request.cod_person, request.usuario_logado))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Passes the pricing inputs unchanged to GerEspelhoVenda.CalculoVGV and returns whatever
        ''' value it produces.
        ''' </summary>
        <Route("CalculoVGV")>
        Public Function CalculoVGV(request As CalculoVGVRequest) As IHttpActionResult

            Dim geEspelhoVenda As New Talledex.UAU.Comp.GerEspelhoVenda

            Try
                Return Ok(geEspelhoVenda.CalculoVGV(request.empresa, request.cod_prod, request.num_per, request.tipo_contrato, request.vendido, request.preco_min, request.quantid))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Runs a caller-written condition against units through
        ''' GerPersonalizacoes.BuscaUnidadesDeAcordoComWhere. Unlike BuscaDadosEspelho, the
        ''' condition here must include the WHERE keyword itself.
        ''' </summary>
        <Route("BuscaUnidadesDeAcordoComWhere")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function BuscaUnidadesDeAcordoComWhere(request As BuscaUnidadesDeAcordoComWhereRequest) As IHttpActionResult

            Try

                ' VB Trim turns Nothing into "", so a missing condition and a blank one both stop
                ' here.
                If String.IsNullOrEmpty(Trim(request.where)) Then
                    Return ResponseHandler.BadRequest("A condição para a consulta não foi informada!")
                End If

                ' Screening happens before the keyword test, so text that is flagged is rejected
                ' with the screening message even if it also lacks WHERE.
                If Utilitarios.BloquearInjection(request.where) Then
                    Return ResponseHandler.BadRequest("A condição só permite WHERE simples! Não pode ser usado SELECT ou UPDATE, etc.")
                End If

                ' Compares the first five characters after upper-casing and removing leading
                ' spaces. For example, "  where Obra_unid = 'X'" becomes "WHERE OBRA_UNID = 'X'"
                ' and passes, while "Obra_unid = 'X'" fails.
                If Mid(LTrim(request.where.ToUpper), 1, 5) <> "WHERE" Then
                    Return ResponseHandler.BadRequest("Comece a condição com WHERE.")
                End If

                Dim geraProd As New Talledex.UAU.Comp.GerPersonalizacoes
                ' retorna_venda is passed straight through; how it changes the result is decided
                ' by the component.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(geraProd.BuscaUnidadesDeAcordoComWhere(request.where, request.retorna_venda)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Same checks as BuscaUnidadesDeAcordoComWhere, in the same order, but calls the detailed
        ''' component method, which also receives the price table date.
        ''' </summary>
        <Route("BuscaUnidadesDeAcordoComWhereDetalhado")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function BuscaUnidadesDeAcordoComWhereDetalhado(request As BuscaUnidadesDeAcordoComWhereDetalhadoRequest) As IHttpActionResult

            Try

                If String.IsNullOrEmpty(Trim(request.where)) Then
                    Return ResponseHandler.BadRequest("A condição para a consulta não foi informada!")
                End If

                If Utilitarios.BloquearInjection(request.where) Then
                    Return ResponseHandler.BadRequest("A condição só permite WHERE simples! Não pode ser usado SELECT ou UPDATE, etc.")
                End If

                If Mid(LTrim(request.where.ToUpper), 1, 5) <> "WHERE" Then
                    Return ResponseHandler.BadRequest("Comece a condição com WHERE.")
                End If

                Dim geraProd As New Talledex.UAU.Comp.GerPersonalizacoes
                ' The condition is passed exactly as the caller sent it, not as the trimmed or
                ' upper-cased text used in the keyword check.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(geraProd.BuscaUnidadesDeAcordoComWhereDetalhado(request.where,
                                                                                                                        request.retorna_venda,
                                                                                                                        request.data_tabela_preco)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Writes values into the custom columns of one or more units. It checks that both lists
        ''' are non-empty and that every target column matches the C&lt;number&gt;_unid pattern, and
        ''' only then calls GerPersonalizacoes.
        ''' </summary>
        <Route("AtualizarCamposCustomizados")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AtualizarCamposCustomizados(request As AtualizarCamposCustomizadosRequest) As IHttpActionResult
            Dim perso As New Talledex.UAU.Comp.GerPersonalizacoes
            Dim camposCustom As New Talledex.UAU.Comp.CamposCustom
            ' An empty message means "no error so far"; each check sets it, and the block after
            ' each check returns it as a BadRequest.
            Dim strMensagem As String = String.Empty
            Try
                ' Serializing the API model and deserializing it as CamposCustom copies the data
                ' between the two types by matching JSON property names.
                camposCustom = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Talledex.UAU.Comp.CamposCustom)(Newtonsoft.Json.JsonConvert.SerializeObject(request.campos_custom))

                ' A missing list, rather than an empty one, throws here and is answered by the
                ' catch as a server error.
                If request.campos_custom.ListChavesUnid.Count = 0 Then
                    strMensagem = "É obrigatório pelo menos um registro na lista de chave das unidades."
                End If

                If Not String.Empty.Equals(strMensagem) Then
                    Return ResponseHandler.BadRequest(strMensagem, String.Empty)
                End If

                If request.campos_custom.ListValoresUnid.Count = 0 Then
                    strMensagem = "É obrigatório pelo menos um registro na lista de valores."
                End If

                If Not String.Empty.Equals(strMensagem) Then
                    Return ResponseHandler.BadRequest(strMensagem, String.Empty)
                End If

                ' Every entry is checked before anything is written, so a single invalid column
                ' name rejects the whole request and nothing is updated.
                For Each list As Models.Espelho.ListValoresUnid In request.campos_custom.ListValoresUnid
                    ' The pattern must cover the whole string: "C12_unid" passes, while
                    ' "c12_unid", "C_unid" or "C12_unid " fail. A null name is tested as "" and
                    ' fails.
                    If Not System.Text.RegularExpressions.Regex.IsMatch(If(list.CampoCustom, ""), "\AC[0-9]+_unid\z") Then
                        Return ResponseHandler.BadRequest("O campo " & list.CampoCustom & " não é válido. Informe apenas campos customizados.", String.Empty)
                    End If
                Next

                ' The component's returned string becomes the body of the 200 response.
                strMensagem = perso.AtualizarCamposCustomizados(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.CamposCustom)(camposCustom))

                Return Ok(strMensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns one unit, mapped field by field into UnidadePersonalizada, after checking that
        ''' the caller may access the company and holds the GEPRDSRV permission.
        ''' </summary>
        <Route("ConsultarUnidadePerPorChave")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Espelho.Espelho.UnidadePersonalizada))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ConsultarUnidadePerPorChave(request As UnidadePersonalizadaProdutoRequest) As IHttpActionResult
            Try
                ' The authenticated user name is upper-cased once, and that form is used for every
                ' access and permission check.
                Dim usuarioAtual As String = UCase(AutenticadorHandler.UsuarioAutenticado)

                Dim geraPersonalizacoes As New GerPersonalizacoes
                Dim unidade As New UnidadePer
                Dim unidadeInfo As New UnidadePerInfo
                Dim unidadeObjeto As New Models.Espelho.Espelho.UnidadePersonalizada
                Dim resultado As New ResultadoExecucao
                Dim geraPermissoes As New GerPermissoes
                Dim valida As New Talledex.UAU.Comp.Seguranca.ValidadePermissao

                ' The company access check runs first. A user without access gets NaoAutorizado
                ' with the component's message, and the product permission is never checked.
                resultado = New GerObras().VerificarUsuarioAcessoNaEmpresa(usuarioAtual, request.codigoEmpresa)

                If resultado.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem)
                End If

                ' Reading a unit requires the InclusaoOuInativacao level on GEPRDSRV.
                valida = geraPermissoes.UsuarioPossuiPermissao(usuarioAtual, "GEPRDSRV", Talledex.UAU.Comp.EnumPermissaoUAU.InclusaoOuInativacao)

                If Not valida.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(valida.MensValidacao)
                End If

                unidade = geraPersonalizacoes.ConsultarUnidadePerPorChave(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao)

                ' When no row matches the key, the default, unfilled object is still returned with
                ' 200 rather than a not-found error.
                If unidade.RowCount > 0 Then
                    unidadeInfo = unidade.GetInfoData()
                    unidadeObjeto.empresaPersonalizacao = unidadeInfo.Empresa_unid
                    unidadeObjeto.produtoPersonalizacao = unidadeInfo.Prod_unid
                    unidadeObjeto.numeroPersonalizacao = unidadeInfo.NumPer_unid
                    unidadeObjeto.obraPersonalizacao = unidadeInfo.Obra_unid
                    ' Columns that may be NULL are copied only when they hold a value, so a NULL
                    ' leaves the target property at its default. Columns copied without this guard
                    ' are read directly.
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.Qtde_unid) Then
                        unidadeObjeto.quantidadePersonalizacao = unidadeInfo.Qtde_unid
                    End If
                    unidadeObjeto.Vendido = unidadeInfo.Vendido_unid
                    unidadeObjeto.codigoPersonalizacao = unidadeInfo.Codigo_Unid
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.PorcentPr_Unid) Then
                        unidadeObjeto.porcentagemPersonalizacao = unidadeInfo.PorcentPr_Unid
                    End If
                    ' The forty-five custom columns C1_unid to C45_unid map one to one onto
                    ' campoPersonalizado1 to campoPersonalizado45; they are the same columns that
                    ' AtualizarCamposCustomizados accepts.
                    unidadeObjeto.campoPersonalizado1 = unidadeInfo.C1_unid
                    unidadeObjeto.campoPersonalizado2 = unidadeInfo.C2_unid
                    unidadeObjeto.campoPersonalizado3 = unidadeInfo.C3_unid
                    unidadeObjeto.campoPersonalizado4 = unidadeInfo.C4_unid
                    unidadeObjeto.campoPersonalizado5 = unidadeInfo.C5_unid
                    unidadeObjeto.campoPersonalizado6 = unidadeInfo.C6_unid
                    unidadeObjeto.campoPersonalizado7 = unidadeInfo.C7_unid
                    unidadeObjeto.campoPersonalizado8 = unidadeInfo.C8_unid
                    unidadeObjeto.campoPersonalizado9 = unidadeInfo.C9_unid
                    unidadeObjeto.campoPersonalizado10 = unidadeInfo.C10_unid
                    unidadeObjeto.campoPersonalizado11 = unidadeInfo.C11_unid
                    unidadeObjeto.campoPersonalizado12 = unidadeInfo.C12_unid
                    unidadeObjeto.campoPersonalizado13 = unidadeInfo.C13_unid
                    unidadeObjeto.campoPersonalizado14 = unidadeInfo.C14_unid
                    unidadeObjeto.campoPersonalizado15 = unidadeInfo.C15_unid
                    unidadeObjeto.campoPersonalizado16 = unidadeInfo.C16_unid
                    unidadeObjeto.campoPersonalizado17 = unidadeInfo.C17_unid
                    unidadeObjeto.campoPersonalizado18 = unidadeInfo.C18_unid
                    unidadeObjeto.campoPersonalizado19 = unidadeInfo.C19_unid
                    unidadeObjeto.campoPersonalizado20 = unidadeInfo.C20_unid
                    unidadeObjeto.campoPersonalizado21 = unidadeInfo.C21_unid
                    unidadeObjeto.campoPersonalizado22 = unidadeInfo.C22_unid
                    unidadeObjeto.campoPersonalizado23 = unidadeInfo.C23_unid
                    unidadeObjeto.campoPersonalizado24 = unidadeInfo.C24_unid
                    unidadeObjeto.campoPersonalizado25 = unidadeInfo.C25_unid
                    unidadeObjeto.campoPersonalizado26 = unidadeInfo.C26_unid
                    unidadeObjeto.campoPersonalizado27 = unidadeInfo.C27_unid
                    unidadeObjeto.campoPersonalizado28 = unidadeInfo.C28_unid
                    unidadeObjeto.campoPersonalizado29 = unidadeInfo.C29_unid
                    unidadeObjeto.campoPersonalizado30 = unidadeInfo.C30_unid
                    unidadeObjeto.campoPersonalizado31 = unidadeInfo.C31_unid
                    unidadeObjeto.campoPersonalizado32 = unidadeInfo.C32_unid
                    unidadeObjeto.campoPersonalizado33 = unidadeInfo.C33_unid
                    unidadeObjeto.campoPersonalizado34 = unidadeInfo.C34_unid
                    unidadeObjeto.campoPersonalizado35 = unidadeInfo.C35_unid
                    unidadeObjeto.campoPersonalizado36 = unidadeInfo.C36_unid
                    unidadeObjeto.campoPersonalizado37 = unidadeInfo.C37_unid
                    unidadeObjeto.campoPersonalizado38 = unidadeInfo.C38_unid
                    unidadeObjeto.campoPersonalizado39 = unidadeInfo.C39_unid
                    unidadeObjeto.campoPersonalizado40 = unidadeInfo.C40_unid
                    unidadeObjeto.campoPersonalizado41 = unidadeInfo.C41_unid
                    unidadeObjeto.campoPersonalizado42 = unidadeInfo.C42_unid
                    unidadeObjeto.campoPersonalizado43 = unidadeInfo.C43_unid
                    unidadeObjeto.campoPersonalizado44 = unidadeInfo.C44_unid
                    unidadeObjeto.campoPersonalizado45 = unidadeInfo.C45_unid
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.Anexos_unid) Then
                        unidadeObjeto.Anexos = unidadeInfo.Anexos_unid
                    End If
                    unidadeObjeto.Identificador = unidadeInfo.Identificador_unid
                    unidadeObjeto.usuarioCadastrou = unidadeInfo.UsrCad_unid
                    unidadeObjeto.dataCadastro = unidadeInfo.DataCad_unid
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.ValPreco_unid) Then
                        unidadeObjeto.valorPreco = unidadeInfo.ValPreco_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.FracaoIdeal_unid) Then
                        unidadeObjeto.fracaoIdeal = unidadeInfo.FracaoIdeal_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.NumObe_unid) Then
                        unidadeObjeto.numeroObjeto = unidadeInfo.NumObe_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.ObjEspelhoTop_unid) Then
                        unidadeObjeto.objetoEspelhoTop = unidadeInfo.ObjEspelhoTop_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.ObjEspelhoLeft_unid) Then
                        unidadeObjeto.objetoEspelhoLeft = unidadeInfo.ObjEspelhoLeft_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.PorcentComissao_unid) Then
                        unidadeObjeto.porcentagemComissao = unidadeInfo.PorcentComissao_unid
                    End If
                    unidadeObjeto.codigoTipoProduto = unidadeInfo.CodTipProd_unid
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.NumCategStatus_unid) Then
                        unidadeObjeto.numeroCategoriaStatus = unidadeInfo.NumCategStatus_unid
                    End If
                    If Not unidadeInfo.IsColumnNull(unidadeInfo.ColumnNames.DataEntregaChaves_unid) Then
                        unidadeObjeto.dataEntregaChaves = unidadeInfo.DataEntregaChaves_unid
                    End If

                End If

                ' The mapped object is serialized as the response body.
                Return Ok(unidadeObjeto)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Changes a unit's sale status and/or its status category. The order is: product
        ''' restriction check, unit lookup, permission, transition rules, contract-type validation,
        ''' status change with cash-flow update, then the category change.
        ''' </summary>
        <Route("AlterarStatusUnidade")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function AlterarStatusUnidade(request As AlterarUnidadePersonalizadaRequest) As IHttpActionResult
            Try
                Dim usuarioAtual As String = UCase(AutenticadorHandler.UsuarioAutenticado)

                Dim geraPersonalizacoes As New GerPersonalizacoes
                Dim geraFluxoDeCaixa As New GerFluxoDeCaixa
                Dim unidade As New UnidadePer
                Dim resultado As New ResultadoExecucao
                Dim geraPermissoes As New GerPermissoes
                Dim valida As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
                Dim tipoContrato As Integer

                ' Restrictions are checked for the product and the Vendido_unid column before the
                ' unit is read. A failure answers NaoAutorizado.
                resultado = geraPersonalizacoes.VerificaRestricoesAlterarProduto(usuarioAtual, request.codigoEmpresa, request.codigoProduto, "Vendido_unid")
                If resultado.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem)
                End If

                unidade = geraPersonalizacoes.ConsultarUnidadePerPorChave(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao)

                ' Permission is checked only once the unit exists, so an unknown key always ends
                ' in the BadRequest below, whatever the user's permissions.
                If unidade.RowCount > 0 Then
                    valida = geraPermissoes.UsuarioPossuiPermissao(usuarioAtual, "GEPERPROD", EnumPermissaoUAU.AderirRatearRenegociar)
                    If Not valida.TemPermissao Then
                        Return ResponseHandler.NaoAutorizado("O usuário não tem permissão para alterar personalizações da obra: " & unidade.Obra_unid)
                    End If

                    Dim atualizaFluxoDeCaixa As Boolean = False

                    ' When the requested status equals the stored one, all status work is skipped
                    ' and the request goes straight to the category handling.
                    If unidade.Vendido_unid <> request.novoStatusUnidade Then
                        ' Moving from 9 to 10 is refused even though 9 is one of the statuses
                        ' allowed to change.
                        If (unidade.Vendido_unid = 9) And (request.novoStatusUnidade = 10) Then
                            Return ResponseHandler.BadRequest("Não é permitido alterar o status da personalização para '10 - Dação', pois ela está com status '9 - Em acerto'.")
                        ElseIf ((unidade.Vendido_unid <> 0) And (unidade.Vendido_unid <> 7) And (unidade.Vendido_unid <> 8) And (unidade.Vendido_unid <> 9) And (unidade.Vendido_unid <> 10)) Then
                            Return ResponseHandler.BadRequest("Não é permitido alterar o status da personalização, pois o status anterior é ''" & unidade.Vendido_unid & "''.")
                        End If
                        ' The unit's contract type decides, through the component, whether the
                        ' requested status is allowed for it.
                        tipoContrato = geraPersonalizacoes.ConsultarTipoContratoUnidade(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao)
                        resultado = geraPersonalizacoes.ValidarStatusPersonalizacaoParaNovaUnidadeDetalhe(tipoContrato, request.novoStatusUnidade)
                        If resultado.Sucesso = False Then
                            Return ResponseHandler.BadRequest(resultado.Mensagem)
                        Else
                            ' The status is written first, with the previous status and the
                            ' reason. The responsible party on the tax instalments is then updated
                            ' with today's date as the reference.
                            geraPersonalizacoes.AlterarStatusUnidadeColar(request.novoStatusUnidade, request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao, usuarioAtual, True, request.motivoAlteracao, unidade.Vendido_unid)
                            geraFluxoDeCaixa.AtualizarResponsavelContraTributoParcela(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao, Date.Today(), request.novoStatusUnidade)
                            ' This flag tells the category change below that the status, and with
                            ' it the cash flow, was already updated in this request.
                            atualizaFluxoDeCaixa = True
                        End If
                    End If

                    ' A missing category becomes 0 so that the comparisons below work on a number.
                    If IsNothing(request.categoriaStatusPersonalizacao) Then
                        request.categoriaStatusPersonalizacao = 0
                    End If

                    ' A value And-ed with itself is unchanged, so the category is validated
                    ' against the requested status only when it is nonzero. Category 0 skips
                    ' validation.
                    If request.categoriaStatusPersonalizacao And request.categoriaStatusPersonalizacao Then
                        resultado = geraPersonalizacoes.ValidarCategoriaStatusUnidadePerComUnidade(request.categoriaStatusPersonalizacao, request.novoStatusUnidade)
                        If resultado.Sucesso = False Then
                            Return ResponseHandler.BadRequest(resultado.Mensagem)
                        End If
                    End If

                    ' Compares against the stored category. Because of the default above, a
                    ' request that omits the category while the unit has, for example, category 3
                    ' sets the category to 0.
                    If unidade.NumCategStatus_unid <> request.categoriaStatusPersonalizacao Then
                        ' The reason is passed in two argument positions, together with the status
                        ' change flag and the requested status.
                        geraPersonalizacoes.AlterarCategoriaStatusUnidadeColar(request.categoriaStatusPersonalizacao, request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao, usuarioAtual, request.motivoAlteracao, unidade.NumCategStatus_unid, atualizaFluxoDeCaixa, request.motivoAlteracao, request.novoStatusUnidade)
                    End If
                Else
                    ' Reached when no unit matches the company, product and unit number.
                    Return ResponseHandler.BadRequest("A unidade de personalização que será alterada, não foi encontrada.")
                End If
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Changes the key delivery date of one unit. It checks product restrictions and the
        ''' status-dependent permission, and refuses the change while a linked sale has a pending
        ''' renegotiation.
        ''' </summary>
        <Route("AlterarDataEntregaChavesUnidade")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function AlterarDataEntregaChavesUnidade(request As AlterarDataEntregaChavesRequest) As IHttpActionResult
            Try
                Dim usuarioAtual As String = UCase(AutenticadorHandler.UsuarioAutenticado)

                Dim geraPersonalizacoes As New GerPersonalizacoes
                Dim unidade As New UnidadePer
                Dim resultado As New ResultadoExecucao
                Dim geraPermissoes As New GerPermissoes
                Dim valida As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
                Dim dtoVenda As New DTOParmsVendaHistPendente
                Dim geraVenda As New GerVenda

                ' Restrictions are checked for the DataEntregaChaves_unid column of the product
                ' before the unit is loaded.
                resultado = geraPersonalizacoes.VerificaRestricoesAlterarProduto(usuarioAtual, request.codigoEmpresa, request.codigoProduto, "DataEntregaChaves_unid")
                If resultado.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(resultado.Mensagem)
                End If

                unidade = geraPersonalizacoes.ConsultarUnidadePerPorChave(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao)

                If unidade.RowCount > 0 Then
                    ' The required permission depends on the current status. The number is tested
                    ' as text inside "1,4,5": status 4 finds "4" and needs AderirRatearRenegociar,
                    ' while status 0 or 2 needs Conceder. Company and work come from the stored
                    ' unit, not from the request.
                    valida = geraPersonalizacoes.ValidarPermissaoAlterarDataEntregaChaves(usuarioAtual, unidade.Empresa_unid, unidade.Obra_unid,
                                                                                          IIf("1,4,5".Contains(unidade.Vendido_unid), EnumPermissaoUAU.AderirRatearRenegociar,
                                                                                              EnumPermissaoUAU.Conceder))

                    If (Not valida.TemPermissao) Then
                        Return ResponseHandler.NaoAutorizado(valida.MensValidacao)
                    End If

                    ' The pending-sale check uses company and work from the stored unit, product
                    ' and unit number from the request, and no extra validation type.
                    dtoVenda.Empresa = unidade.Empresa_unid
                    dtoVenda.Obra = unidade.Obra_unid
                    dtoVenda.CodigoProduto = request.codigoProduto
                    dtoVenda.Personalizacao = request.numeroPersonalizacao
                    dtoVenda.TipoValidacao = EnTipoValidacao.None

                    ' A pending renegotiation blocks the change, and nothing is written.
                    If geraVenda.VendaHistPendente(dtoVenda).Pendente Then
                        Return ResponseHandler.BadRequest("Não foi possível alterar a data de entrega das chaves pois a unidade está vinculada a uma venda que possui renegociação pendente.")
                    Else
                        ' A null or empty note is normalised to "" before it is stored.
                        If String.IsNullOrEmpty(request.observacao) Then
                            request.observacao = ""
                        End If
                        geraPersonalizacoes.AlterarDataEntregaChavesUnidade(request.codigoEmpresa, request.codigoProduto, request.numeroPersonalizacao, request.dataEntregaChaves, request.observacao, usuarioAtual)
                    End If

                Else
                    ' Reached when no unit matches the key.
                    Return ResponseHandler.BadRequest("A unidade de personalização não foi encontrada.")
                End If
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Lists the sales layouts available to the logged-in user named in the request.
        ''' </summary>
        <Route("ConsultarEspelhosVenda")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ConsultarEspelhosVenda(request As ConsultarEspelhosVendaRequest) As IHttpActionResult

            Dim geraEspelho As New Talledex.UAU.Comp.GerEspelhoVenda

            Try
                Return RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(
                                                geraEspelho.BuscaEspelhosVenda(request.usuario_logado).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Passes all filters to GerPersonalizacoes.ConsultarPersonalizacoesComPrecos by position
        ''' and returns the rows under the name "UnidadePer". The argument order must match that
        ''' method's parameter order.
        ''' </summary>
        <Route("ConsultarPersonalizacoesComPrecos")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function ConsultarPersonalizacoesComPrecos(request As ConsultarPersonalizacoesComPrecosRequest) As IHttpActionResult
            Dim sLeg As New Talledex.UAU.Comp.GerPersonalizacoes
            Dim uper As New UAUADODB.Recordset
            Try
                ' Each filter is forwarded unchanged; defaults and empty values are left to the
                ' component.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(sLeg.ConsultarPersonalizacoesComPrecos(request.usuario, request.empresa, request.num_produto, request.cod_obra,
                                                                                                              request.num_personalizacao, request.consultarapenasnao_vendidos, request.tipo_contrato,
                                                                                                              request.datatabela_preco, request.campos_person, request.status_person, request.num_espelho, request.tipocontrato_grafico), "UnidadePer"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns the lowest price of a unit as computed by GerPersonalizacoes.MenorPrecoPerson.
        ''' </summary>
        <Route("RetornarMenorPrecoPerson")>
        <SwaggerResponse(HttpStatusCode.OK, "Menor preço personalização", GetType(Double))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Public Function RetornarMenorPrecoPerson(request As RetornarMenorPrecoPersonRequest) As IHttpActionResult
            Dim geraPersonalizacoes As New GerPersonalizacoes

            Try
                ' A positive minimum percentage selects the overload that takes it. A value of 0
                ' or below calls the overload without it, leaving that parameter to the
                ' component's default.
                If request.porcPrecoMinimo > 0 Then
                    Return Ok(geraPersonalizacoes.MenorPrecoPerson(request.tipoContrato, request.codProduto, request.codCategPreco, request.numeroPerson,
                                                               request.empresa, request.dataCategPrecoProduto, request.porcPrecoMinimo))
                Else
                    Return Ok(geraPersonalizacoes.MenorPrecoPerson(request.tipoContrato, request.codProduto, request.codCategPreco, request.numeroPerson,
                                                               request.empresa, request.dataCategPrecoProduto))
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
    End Class
End Namespace
