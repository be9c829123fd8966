' Exposes the planning (planejamento) operations of the works system as attribute-routed Web API
' actions: queries of planned services, inputs and totals, changes to quantities and prices, and
' approval or refusal of planning change requests. Most actions create a business class for the
' call, pass the request fields through, and wrap the outcome with RetornaDataSetJson,
' RetornaDataTableJson, Ok or ResponseHandler, turning exceptions into a server-error response.
' The bulk input update runs from AtualizarInsumosPlanejamento through
' ValidarListaAtualizarInsumoPlan, which also rewrites codes on the request, then
' ConverterListaAlterarPlan, then a temporary-table update per company and work. Dictionary caches
' on the controller instance let those loops skip repeated lookups for the same key.
Imports System.Web.Http
Imports AutenticadorHandler
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports Talledex.UAU.Obras.SiPendente
Imports UAUApi.Models
Imports UAUApi.Models.Planejamento
Imports Talledex.UAU.DAL
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.UI
Imports System.Web.Http.Controllers
Imports System.Net
Imports System.Net.Http
Imports System.Text

Namespace Planejamento
    ''' <summary>
    ''' Every route below is relative to this prefix, so ConsultarPlanProdPorChave is reached under
    ''' api/v{version}/Planejamento. The five dictionaries are instance fields, so anything they
    ''' hold lasts only as long as this controller instance, and nothing in this class ever removes
    ''' or expires an entry. They are filled and read only by the private helpers used while
    ''' validating and converting a bulk input update, where many rows often share the same company,
    ''' work or contract.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Planejamento")>
    Public Class PlanejamentoController
        Inherits ApiController

        ''' <summary>
        ''' Permission results keyed by login|empresa|obra|code|type, filled by
        ''' ObterValidadePermissao so that a batch with many rows on the same work checks each
        ''' permission once.
        ''' </summary>
        Private _cachePermissaoUsuario As New Dictionary(Of String, Talledex.UAU.Comp.Seguranca.ValidadePermissao)
        ''' <summary>
        ''' Company lookup row counts keyed by the parsed Short code, so textual variants such as 1
        ''' and 01 share one entry; a stored zero means the company was not found and is reused as
        ''' such.
        ''' </summary>
        Private _cacheEmpresaRowCount As New Dictionary(Of Short, Integer)
        ''' <summary>
        ''' Works recordsets keyed by the empresa|obra text exactly as received; the stored
        ''' recordset object itself is returned to every later caller with the same key.
        ''' </summary>
        Private _cacheObras As New Dictionary(Of String, Talledex.UAU.Repositorio.Obras)
        ''' <summary>
        ''' Results of the user's access check on a work, keyed by login|empresa|obra and reused for
        ''' every input row of the same work during validation.
        ''' </summary>
        Private _cacheAcessoObra As New Dictionary(Of String, Talledex.UAU.Comp.ResultadoExecucao)
        ''' <summary>
        ''' Whether a planning is controlled, keyed by empresa|obra|contrato|produto and filled on
        ''' first use by ObterPlanejamentoControlado during conversion.
        ''' </summary>
        Private _cachePlanejamentoControlado As New Dictionary(Of String, Boolean)

        ''' <summary>
        ''' Returns the product-planning rows for a company, work and product as JSON; the lookup's
        ''' default view is copied into a data set whose table is named PlanProd before
        ''' serialization. A null body or a failing lookup ends in ResponseHandler.ServerError, like
        ''' every action that follows this pattern.
        ''' </summary>
        <Route("ConsultarPlanProdPorEmpresaObraProduto")>
        Function ConsultarPlanProdPorEmpresaObraProduto(request As ConsultarPlanProdPorEmpresaObraProdutoRequest) As IHttpActionResult
            Dim classe As New GerPlanejamento()
            Dim linhas As New PlanProd

            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(classe.ConsultarPlanProdPorEmpresaObraProduto(request.empresa, request.obra, request.produto).DefaultView, "PlanProd"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Same response shape as the action above, narrowed further by contract and item in
        ''' addition to company, work and product, so at most the rows of one planning key come
        ''' back.
        ''' </summary>
        <Route("ConsultarPlanProdPorChave")>
        Function ConsultarPlanProdPorChave(request As ConsultarPlanProdPorChaveRequest) As IHttpActionResult
            Dim classe As New GerPlanejamento()
            Dim linhas As New PlanProd

            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(classe.ConsultarPlanProdPorChave(request.empresa,
                                                                           request.obra,
                                                                           request.produto,
                                                                           request.contrato,
                                                                           request.item).DefaultView, "PlanProd"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Serializes the works record of one company and work under a table named Obras; no check
        ''' for an empty result is made here, unlike ConsultarSaldoSIPlanejada, which turns an
        ''' unknown work into a bad request.
        ''' </summary>
        <Route("ConsultarDadosDaObraPorObra")>
        Function ConsultarDadosDaObraPorObra(request As ConsultarDadosDaObraPorObraRequest) As IHttpActionResult
            Try
                Dim classeGerObras = New GerObras()
                Dim rsObras As New Talledex.UAU.Repositorio.Obras

                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(classeGerObras.ConsultarObras(request.empresa, request.obra).DefaultView, "Obras"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Refuses one planning request in the name of the authenticated login, upper-cased before
        ''' the call; RecusarSolicitacaoPlanejamentoGeral further down makes exactly the same call
        ''' under a second route.
        ''' </summary>
        <Route("RecusaSolicitacaoPlanejamentoGeral")>
        Public Function RecusaSolicitacaoPlanejamentoGeral(request As SolicitacaoPlanejamento) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeGerAprovacaoPlanejamento.RecusarSolicitacaoPlanejamentoGeral(request.NumSolicitacao, UCase(UsuarioAutenticado())))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Totals the planning of one company and work and returns the bare Double in the body,
        ''' with no wrapping object or message, so a caller cannot tell an empty planning from a
        ''' zero total.
        ''' </summary>
        <Route("ConsultarTotalPlanejamentoPorChave")>
        Function ConsultarTotalPlanejamentoPorChave(request As ConsultarTotalPlanejamentoPorChaveRequest) As IHttpActionResult
            Try
                Dim classeGerPlanejamento As New GerPlanejamento()
                Dim total As Double

                With request
                    total = classeGerPlanejamento.TotalizarPlanejamento(.empresa, .obra)
                End With

                Return Ok(total)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns the service and input compositions used by the web planning screen as JSON under
        ''' a table named CompIns.
        ''' </summary>
        <Route("ConsultarServicosInsumosPlanejamentoWeb")>
        Function ConsultarServicosInsumosPlanejamentoWeb(request As ConsultarServicosInsumosPlanejamentoWebRequest) As IHttpActionResult
            Dim classe As New GerPlanejamento()
            Dim linhas As New CompIns

            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(classe.ConsultarServicosInsumosPlanejamentoWeb(request.empresa, request.obra).DefaultView, "CompIns"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Applies edited planning rows directly through EfetivarAprovacaoPlanejamento, acting as
        ''' request.usuario with the currency label R$ and the ManutencaoSI origin. The models are
        ''' first mapped by ConverterListaPlanejamentoModelo, and the approval justification is
        ''' passed along. The outcome is encoded as one string in a 200 response: a 1 or 0 flag, a
        ''' pipe, then the message, so a caller must split on the first pipe to learn whether the
        ''' change succeeded.
        ''' </summary>
        <Route("EfetivarAlteracoesPlanejamento")>
        Function EfetivarAlteracoesPlanejamento(request As EfetivarAlteracaoPlanejamentoRequest) As IHttpActionResult
            Dim classeEfetivarPlanejamento = New EfetivarAprovacaoPlanejamento(request.usuario, "R$", OrigemAlteracaoSI.ManutencaoSI)
            Dim listaPlan = New List(Of Talledex.UAU.Comp.Planejamento)
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
            Dim retorno = ""

            Try
                listaPlan = ConverterListaPlanejamentoModelo(request.listaPlanejamnto)

                resultado = classeEfetivarPlanejamento.AlterarPlanejamento(listaPlan, request.justificativaAprovacaoPl)

                ' Sucesso chooses the prefix: a success with message OK produces 1|OK, and a
                ' failure with message Erro produces 0|Erro.
                Select Case resultado.Sucesso
                    Case True

                        If resultado.Sucesso Then
                            retorno = String.Format("1|{0}", resultado.Mensagem)
                        End If

                    Case Else
                        retorno = String.Format("0|{0}", resultado.Mensagem)
                End Select

                Return Me.Ok(retorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Maps web models one to one, in the same order, onto the business Planejamento type. Each
        ''' item must carry non-null InsumoPL and ServicoPL, because their members are read
        ''' unconditionally; a null there raises inside the projection and is rethrown to the
        ''' calling action, which reports it as a server error. A null list fails the same way.
        ''' </summary>
        Private Function ConverterListaPlanejamentoModelo(listaPlanejamento As List(Of PlanejamentoModelo)) As List(Of Talledex.UAU.Comp.Planejamento)
            Dim listaPlan = New List(Of Talledex.UAU.Comp.Planejamento)

            Try

                ' MesDate is built as day/month/year text from the model's date while Mes is
                ' copied unchanged, and the service quantity goes into a nested PlanServInfo
                ' instead of a flat field.
                listaPlan = listaPlanejamento.Select(Function(item) New Talledex.UAU.Comp.Planejamento() With {
                    .Empresa = item.Empresa,
                    .Obra = item.Obra,
                    .Produto = item.Produto,
                    .Contrato = item.Contrato,
                    .Item = item.Item,
                    .Servico = item.Servico,
                    .Insumo = item.Insumo,
                    .Mes = item.Mes,
                    .MesDate = item.MesDate.ToString("dd/MM/yyyy"),
                    .Qtde = item.Qtde,
                    .QtdeOriginal = item.QtdeOriginal,
                    .Preco = item.Preco,
                    .PrecoOriginal = item.PrecoOriginal,
                    .PlanejamentoControlado = item.PlanejamentoControlado,
                    .InsumoPL = New Talledex.UAU.Comp.Planejamento.Compins() With {
                        .TipoInsumo = item.InsumoPL.tipoInsumo,
                        .G1G2 = item.InsumoPL.G1G2
                    },
                    .ServicoPL = New Talledex.UAU.Comp.Planejamento.ServicoPlanejamento() With {
                        .prodEquipe = item.ServicoPL.prodEquipe,
                        .ValidarCusto = item.ServicoPL.ValidarCusto,
                        .planServ = New PlanServInfo() With {
                            .Qdade_pls = item.ServicoPL.Qdade_pls
                        }
                    }
                }).ToList()

                Return listaPlan

            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Builds the business rows for AtualizarInsumosPlanejamento from the posted inputs,
        ''' completing each with database values: the month's planned service quantity, the
        ''' service's team productivity and cost-validation flag, the control type, the input's type
        ''' and G1G2 class, and the current coefficient and price. It expects
        ''' ValidarListaAtualizarInsumoPlan to have run first on the same request object, because
        ''' that step replaces work, service and input codes with their stored forms and rejects
        ''' rows whose lookups would fail. Lookups are batched up front and then filtered per row.
        ''' </summary>
        Private Function ConverterListaAlterarPlan(planejamento As AtualizarInsumosPlanejamentoRequest) As List(Of Talledex.UAU.Comp.Planejamento)
            Dim listaPlan = New List(Of Talledex.UAU.Comp.Planejamento)
            Dim classeGerPlanejamentoTotal As New GerPlanTotal
            Dim planejamentoTotal As PlanTotal
            Dim tipoControle As Byte = 0
            Dim planServico As PlanServ
            Dim qtdeServico As Double = 0
            Dim coeficiente As Double = 0
            Dim precoInsumo As Double = 0
            Dim compinsInfo As New Insumos()
            Dim insumoGeral As Talledex.UAU.Repositorio.InsumosGeral
            Dim tipoInsumo As Byte = 0
            Dim G1G2 As Byte = 0
            Dim compinsClasse = New CompIns
            Dim prodEquipe As Double
            Dim validarCusto As Boolean
            Dim classeGerInsumoGeral = New GerInsumosGeral
            Dim classeGerPlanejamento = New GerPlanejamento
            Dim listaInsumos = New List(Of InsumosInfo)

            Try
                ' The string sets deduplicate keys; an object is added to a Planejamento set only
                ' when its matching string key was not yet present, so each distinct key yields
                ' exactly one lookup row.
                Dim empresaObrasList = New HashSet(Of String)
                Dim empresaObrasProdContrItemList = New HashSet(Of String)
                Dim planejamentoPorChaveCompleta = New HashSet(Of Talledex.UAU.Comp.Planejamento)
                Dim planejamentoPorChavePlInsumoPlServ = New HashSet(Of Talledex.UAU.Comp.Planejamento)
                Dim planejamentoPorChavePlInsumoPlServList = New HashSet(Of String)
                Dim planejamentoPorChavePlInsumoPlServList2 = New HashSet(Of String)

                ' One catalog query covers every input code in the request; it is filtered per row
                ' later, only as a fallback when the work-specific input list has no match.
                insumoGeral = classeGerInsumoGeral.ConsultarInsumosGeralPorChaves(planejamento.Insumos.Select(Function(x) x.Insumo).ToList)

                planejamento.Insumos.ForEach(Sub(x)
                                                 ' Service-month key
                                                 ' empresa|obra|produto|contrato|item|servico|mes;
                                                 ' for company 1, work A01, product 2, contract 3,
                                                 ' item 01, service S1 and month m it is
                                                 ' 1|A01|2|3|01|S1|m. Its first occurrence adds one
                                                 ' service-month row for the PlServ lookup.
                                                 Dim empProdContItemInsumoMes = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                                                                      x.Empresa,
                                                                      x.Obra,
                                                                      x.Produto,
                                                                      x.Contrato,
                                                                      x.Item,
                                                                      x.Servico,
                                                                      x.MesPl)

                                                 ' The same key with the input code inserted before
                                                 ' the month; its first occurrence adds one full-key
                                                 ' row for the CompIns lookup, so two posted rows for
                                                 ' the same input and month produce a single lookup
                                                 ' row.
                                                 Dim empProdContItemInsumoInsumoMes = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}",
                                                                      x.Empresa,
                                                                      x.Obra,
                                                                      x.Produto,
                                                                      x.Contrato,
                                                                      x.Item,
                                                                      x.Servico,
                                                                      x.Insumo,
                                                                      x.MesPl)

                                                 If (Not empresaObrasList.Contains(empProdContItemInsumoMes)) Then
                                                     empresaObrasList.Add(empProdContItemInsumoMes)
                                                     ' Mes receives Date.Parse of MesPl, so text the
                                                     ' server culture cannot parse throws here, before
                                                     ' any of the batched queries run.
                                                     planejamentoPorChavePlInsumoPlServ.Add(New Talledex.UAU.Comp.Planejamento() With {.Empresa = x.Empresa,
                                                                                                           .Obra = x.Obra,
                                                                                                           .Produto = x.Produto,
                                                                                                           .Contrato = x.Contrato,
                                                                                                           .Item = x.Item,
                                                                                                           .Servico = x.Servico,
                                                                                                           .Mes = Date.Parse(x.MesPl)})
                                                 End If

                                                 If (Not planejamentoPorChavePlInsumoPlServList2.Contains(empProdContItemInsumoInsumoMes)) Then
                                                     planejamentoPorChavePlInsumoPlServList2.Add(empProdContItemInsumoInsumoMes)
                                                     planejamentoPorChaveCompleta.Add(New Talledex.UAU.Comp.Planejamento() With {.Empresa = x.Empresa,
                                                                                                           .Obra = x.Obra,
                                                                                                           .Produto = x.Produto,
                                                                                                           .Contrato = x.Contrato,
                                                                                                           .Item = x.Item,
                                                                                                           .Servico = x.Servico,
                                                                                                           .Insumo = x.Insumo,
                                                                                                           .Mes = Date.Parse(x.MesPl)})
                                                 End If

                                                 ' Input key without month, and service key padded
                                                 ' with two trailing pipes such as 1|A01|2|3|01|S1||;
                                                 ' the sets ignore repeats, so each distinct key
                                                 ' appears once when joined with semicolons below.
                                                 planejamentoPorChavePlInsumoPlServList.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.Insumo))
                                                 empresaObrasProdContrItemList.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}||", x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico))
                                             End Sub)

                ' Inputs are grouped by (Empresa, Obra) because CarregarInsumosPorListaInsumos
                ' takes one company and work per call; ListaInsumos is read right after each load
                ' and appended, so listaInsumos ends up holding the results of every group before
                ' the row loop searches it.
                planejamento.Insumos.GroupBy(Function(x) (x.Empresa, x.Obra)).ToList().ForEach(Sub(x)
                                                                                                     classeGerPlanejamento.CarregarInsumosPorListaInsumos(x.Key.Item1, x.Key.Item2, x.Select(Function(w) w.Insumo).ToList())
                                                                                                     listaInsumos.AddRange(classeGerPlanejamento.ListaInsumos)
                                                                                                 End Sub)

                classeGerPlanejamento.BuscarPlanInsumoPorChavePLConcatenada(String.Join(";", planejamentoPorChavePlInsumoPlServList.ToArray()))
                ' The PlanTotal, PlServ and CompIns lookups each run once for the whole batch with
                ' the deduplicated keys; the loop then narrows each result with Filter instead of
                ' querying once per row.
                planejamentoTotal = classeGerPlanejamento.ConsultarPlanTotalPorChaves(String.Join(";", empresaObrasProdContrItemList.ToArray()))
                planServico = classeGerPlanejamento.BuscarPlanServPorListaChave(planejamentoPorChavePlInsumoPlServ.ToList)
                compinsClasse = classeGerPlanejamento.BuscarCompinsPorlistaChave(planejamentoPorChaveCompleta.ToList)

                ' Per-row defaults: zero for the classes, the service quantity and the control
                ' type, productivity 1 and no cost validation, kept whenever the matching record
                ' is absent. coeficiente and precoInsumo need no reset here because both branches
                ' further down assign them.
                For Each ins In planejamento.Insumos
                    G1G2 = 0
                    tipoInsumo = 0
                    qtdeServico = 0
                    tipoControle = 0
                    prodEquipe = 1
                    validarCusto = False

                    ' The filter is cleared and then set to this row's service-month key, so
                    ' RowCount and the field accessors read only the matching PlServ row; the
                    ' month is written as yyyy-MM-dd inside # delimiters rather than in the
                    ' culture's date format.
                    planServico.Filter = ""
                    planServico.Filter = String.Format("Contrato_pls = {0} AND Empresa_pls = {1} AND Item_pls = '{2}' AND Mes_pls = #{3:yyyy-MM-dd}# AND Obra_pls = '{4}' AND Prod_pls = {5} AND Serv_pls = '{6}'",
                                               ins.Contrato, ins.Empresa, ins.Item, CDate(ins.MesPl), ins.Obra, ins.Produto, ins.Servico)

                    ' Without a PlServ row for this service and month, qtdeServico stays 0.
                    If planServico.RowCount <> 0 Then
                        qtdeServico = planServico.Qdade_pls
                    End If

                    ' The PlanTotal filter has no month term: its placeholders skip index 1, so
                    ' MesPl is passed but not used and the row found is the service-wide total for
                    ' the key.
                    planejamentoTotal.Filter = ""
                    planejamentoTotal.Filter = String.Format("Contrato_plt = {3} AND Empresa_plt = {0} AND Item_plt = '{5}' AND Obra_plt = '{2}' AND Prod_plt = {6} AND Serv_plt = '{4}'",
                                               ins.Empresa, ins.MesPl, ins.Obra, ins.Contrato, ins.Servico, ins.Item, ins.Produto)

                    If planejamentoTotal.RowCount <> 0 Then
                        prodEquipe = planejamentoTotal.ProdEq_plt
                        ' A null or empty ValidarCusto_plt, detected by concatenating the column
                        ' with empty text, becomes False; any other value is converted to Boolean
                        ' implicitly.
                        validarCusto = If(planejamentoTotal.GetColumn("ValidarCusto_plt") & "" = "", False, planejamentoTotal.GetColumn("ValidarCusto_plt"))
                    End If

                    ' The control type comes from the total row only when the contract and product
                    ' planning is controlled and that row exists; in every other case tipoControle
                    ' stays 0.
                    If ObterPlanejamentoControlado(ins) Then
                        If planejamentoTotal.RowCount <> 0 Then
                            tipoControle = planejamentoTotal.TipoControle_plt
                        End If
                    End If

                    ' The work-specific input list takes precedence; the general catalog is
                    ' consulted only when no entry matches company, work and code, and if neither
                    ' source has the input both classes stay 0.
                    Dim index As Integer = listaInsumos.FindIndex(Function(x) x.Empresa_ins = ins.Empresa AndAlso x.Obra_ins = ins.Obra AndAlso x.Cod_ins = ins.Insumo)

                    If index >= 0 Then
                        G1G2 = listaInsumos.Item(index).G1G2_ins
                        tipoInsumo = listaInsumos.Item(index).Tipo_ins
                    Else
                        insumoGeral.Filter = ""
                        insumoGeral.Filter = String.Format("Cod_ins = '{0}'", ins.Insumo)
                        If insumoGeral.RowCount <> 0 Then
                            G1G2 = insumoGeral.G1G2_ins
                            tipoInsumo = insumoGeral.Tipo_ins
                        End If
                    End If

                    ' Current composition of this input in this service and month: when found, its
                    ' coefficient and price become the original values of the row; when missing,
                    ' both are 0.
                    compinsClasse.Filter = ""
                    compinsClasse.Filter = String.Format("Contrato_cins = {0} AND Empresa_cins = {1} AND Item_cins = '{2}' AND Mes_cins = #{3:yyyy-MM-dd}# AND Obra_cins = '{4}' AND Prod_cins = {5} AND Comp_cins = '{6}' AND Ins_cins = '{7}'",
                                             ins.Contrato, ins.Empresa, ins.Item, CDate(ins.MesPl), ins.Obra, ins.Produto, ins.Servico, ins.Insumo)

                    If compinsClasse.RowCount <> 0 Then
                        coeficiente = compinsClasse.Coef_cins
                        precoInsumo = compinsClasse.Preco_cins
                    Else
                        coeficiente = 0
                        precoInsumo = 0
                    End If

                    ' A missing quantity falls back to the stored coefficient, so Qtde then equals
                    ' QtdeOriginal; a missing price is filled only when a composition row exists,
                    ' otherwise Preco stays Nothing.
                    If IsNothing(ins.quantidade) Then
                        ins.quantidade = coeficiente
                    End If

                    If IsNothing(ins.preco) And compinsClasse.RowCount <> 0 Then
                        ins.preco = precoInsumo
                    End If

                    ' Mes receives the culture-formatted text of the parsed month and MesDate the
                    ' date itself; Qtde can read .Value because the step above ensures a quantity
                    ' is present. PlanejamentoControlado receives the numeric control type, not a
                    ' Boolean.
                    listaPlan.Add(
                        New Talledex.UAU.Comp.Planejamento() With {
                            .Empresa = ins.Empresa,
                            .Obra = ins.Obra,
                            .Produto = ins.Produto,
                            .Contrato = ins.Contrato,
                            .Item = ins.Item,
                            .Servico = ins.Servico,
                            .Insumo = ins.Insumo,
                            .Mes = CStr(CDate(ins.MesPl)),
                            .MesDate = CDate(ins.MesPl),
                            .Qtde = ins.quantidade.Value,
                            .QtdeOriginal = coeficiente,
                            .Preco = ins.preco,
                            .PrecoOriginal = precoInsumo,
                            .PlanejamentoControlado = tipoControle,
                            .InsumoPL = New Talledex.UAU.Comp.Planejamento.Compins() With {
                                .TipoInsumo = tipoInsumo,
                                .G1G2 = G1G2
                            },
                            .ServicoPL = New Talledex.UAU.Comp.Planejamento.ServicoPlanejamento() With {
                                .prodEquipe = prodEquipe,
                                .ValidarCusto = validarCusto,
                                .planServ = New PlanServInfo() With {
                                    .Qdade_pls = qtdeServico
                                }
                        }
                    })
                Next

                Return listaPlan

            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Joins any number of values with pipes; for example GerarChave(1, "A01", 2) returns
        ''' 1|A01|2.
        ''' </summary>
        Private Shared Function GerarChave(ParamArray parametros As Object()) As String
            Return String.Join("|", parametros)
        End Function

        ''' <summary>
        ''' Answers whether the planning for the row's company, work, contract and product is
        ''' controlled, asking GerPlanTotal only on the first request for that key and reading the
        ''' dictionary afterwards. The contract and product are sent as one quoted pair, for example
        ''' '3|2' for contract 3 and product 2.
        ''' </summary>
        Private Function ObterPlanejamentoControlado(ins As InsumoAlterarPlanejamento) As Boolean
            Dim cache = String.Format("{0}|{1}|{2}|{3}", ins.Empresa, ins.Obra, ins.Contrato, ins.Produto)

            Try

                If Not _cachePlanejamentoControlado.ContainsKey(cache) Then
                    Dim planejamentoControlado = (New GerPlanTotal).PlanejamentoControlado(ins.Empresa, ins.Obra, String.Format("'{0}|{1}'", ins.Contrato, ins.Produto))
                    _cachePlanejamentoControlado.Item(cache) = planejamentoControlado
                End If

                Return _cachePlanejamentoControlado.Item(cache)

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up and memoizes the permission of a login for a program code and permission type
        ''' on one company and work. The key includes the enum as String.Format renders it, for
        ''' example login|1|A01|OBPLNOBR|Alteracao. CShort(empresa) throws on non-numeric text
        ''' before anything is cached, so such a row makes the whole validation raise instead of
        ''' adding a message.
        ''' </summary>
        Private Function ObterValidadePermissao(login As String, empresa As String, obra As String, codigoPermissao As String, tipoPermissao As EnumPermissaoUAU) As Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim cache = String.Format("{0}|{1}|{2}|{3}|{4}", login, empresa, obra, codigoPermissao, tipoPermissao)

            Try

                If _cachePermissaoUsuario.ContainsKey(cache) Then
                    Return _cachePermissaoUsuario.Item(cache)
                End If

                Dim validadePermissao = (New GerPermissoes).UsuarioPossuiPermissao(login, CShort(empresa), obra, codigoPermissao, tipoPermissao)
                _cachePermissaoUsuario.Item(cache) = validadePermissao

                Return validadePermissao

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns how many company records match the code, zero meaning not registered. The key is
        ''' Short.Parse of the text, so 01 and 1 share an entry, while non-numeric text or a value
        ''' outside the Short range throws before the Try block is entered.
        ''' </summary>
        Private Function ObterRowCountEmpresa(codEmpresa As String) As Integer
            Dim cache = Short.Parse(codEmpresa)

            Try

                If _cacheEmpresaRowCount.ContainsKey(cache) Then
                    Return _cacheEmpresaRowCount.Item(cache)
                End If

                Dim rowCount = (New GerEmpresas).ConsultarEmpresaChave(cache).RowCount
                _cacheEmpresaRowCount.Item(cache) = rowCount

                Return rowCount

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the works recordset for a company and work, cached under the raw text pair, so
        ''' 1|a01 and 1|A01 are distinct entries. The same recordset object is handed back to each
        ''' later caller, which reads Cod_obr from it.
        ''' </summary>
        Private Function ObterObra(empresa As String, obra As String) As Talledex.UAU.Repositorio.Obras
            Dim cache = String.Format("{0}|{1}", empresa, obra)

            Try

                If _cacheObras.ContainsKey(cache) Then
                    Return _cacheObras.Item(cache)
                End If

                ' Short.Parse of the company text throws on non-numeric input; the exception is
                ' rethrown unchanged to the validation loop.
                Dim rsObras = (New GerObras).ConsultarObras(Short.Parse(empresa), obra)
                _cacheObras.Item(cache) = rsObras

                Return rsObras

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks and memoizes whether a login may access a work. Validation calls it after
        ''' replacing ins.Obra with the stored work code, so the cache key holds that stored code
        ''' rather than the text originally posted.
        ''' </summary>
        Public Function ObterAcessoUsuarioNaObra(login As String, empresa As String, obra As String) As Talledex.UAU.Comp.ResultadoExecucao
            Dim cache = String.Format("{0}|{1}|{2}", login, empresa, obra)

            Try

                If _cacheAcessoObra.ContainsKey(cache) Then
                    Return _cacheAcessoObra.Item(cache)
                End If

                Dim resultadoAcesso = (New GerObras).VerificarUsuarioAcessoNaObra(login, empresa, obra)
                _cacheAcessoObra.Item(cache) = resultadoAcesso

                Return resultadoAcesso

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Validates every input row of an update request and collects all problems in one
        ''' ResultadoExecucao instead of stopping at the first. Checks run from permission and
        ''' registration through code formats, month, catalog, activity, service dates and values;
        ''' most failures skip the row's remaining checks with Continue For. As side effects it
        ''' rewrites ins.Obra, ins.Insumo and ins.Servico with stored codes, which
        ''' ConverterListaAlterarPlan then uses. Sucesso ends true only when no message at all was
        ''' added.
        ''' </summary>
        Private Function ValidarListaAtualizarInsumoPlan(planejamento As AtualizarInsumosPlanejamentoRequest, login As String) As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
            Dim resultadoAcesso = New Talledex.UAU.Comp.ResultadoExecucao
            Dim chavePl As String
            Dim permissao = New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim periodo As String
            Dim classeGerPlanejamento = New GerPlanejamento
            Dim planejamentoTotal As PlanTotal
            Dim planejamentoInsumo As PlanInsumo
            Dim servicoPlan As PlanServ
            Dim insumoGeral As Talledex.UAU.Repositorio.InsumosGeral
            Dim classeGerInsumosGeral As New GerInsumosGeral


            Try
                ' A missing list returns at once with only the message set; Sucesso is not
                ' assigned on this path.
                If IsNothing(planejamento.Insumos) Then
                    resultado.Mensagem = "Nenhum insumo foi informado para alteração."
                    Return resultado
                End If

                insumoGeral = classeGerInsumosGeral.ConsultarInsumosGeralPorChaves(planejamento.Insumos.Select(Function(x) x.Insumo).ToList)

                ' Unlike the conversion step, these are plain lists, so repeated keys are sent
                ' repeatedly to the batched lookups.
                Dim empresaObrasList As New List(Of String)
                Dim empresaObrasProdContrItemList As New List(Of String)
                Dim planejamentoPorChavePlInsumoPlServ As New List(Of Talledex.UAU.Comp.Planejamento)

                planejamento.Insumos.ForEach(Sub(x)
                                                 ' Three keys per row: the input key without month
                                                 ' for PlanInsumo, the service key padded with || for
                                                 ' PlanTotal, and a service-month object for PlServ.
                                                 empresaObrasList.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                                                                      x.Empresa,
                                                                      x.Obra,
                                                                      x.Produto,
                                                                      x.Contrato,
                                                                      x.Item,
                                                                      x.Servico, x.Insumo))

                                                 empresaObrasProdContrItemList.Add(String.Format("{0}|{1}|{2}|{3}|{4}|{5}||",
                                                                      x.Empresa,
                                                                      x.Obra,
                                                                      x.Produto,
                                                                      x.Contrato,
                                                                      x.Item,
                                                                      x.Servico))

                                                 planejamentoPorChavePlInsumoPlServ.Add(New Talledex.UAU.Comp.Planejamento() With {.Empresa = x.Empresa,
                                                                                                           .Obra = x.Obra,
                                                                                                           .Produto = x.Produto,
                                                                                                           .Contrato = x.Contrato,
                                                                                                           .Item = x.Item,
                                                                                                           .Servico = x.Servico,
                                                                                                           .Mes = Date.Parse(x.MesPl)})
                                             End Sub)

                ' The three lookups run once for the batch; each result is re-filtered per row
                ' inside the loop.
                planejamentoInsumo = classeGerPlanejamento.BuscarPlanInsumoPorChavePLConcatenada(String.Join(";", empresaObrasList.ToArray))

                planejamentoTotal = classeGerPlanejamento.ConsultarPlanTotalPorChaves(String.Join(";", empresaObrasProdContrItemList.ToArray))

                servicoPlan = classeGerPlanejamento.BuscarPlanServPorListaChave(planejamentoPorChavePlInsumoPlServ)

                For Each ins In planejamento.Insumos

                    ' The OBPLNOBR change permission is checked per company and work through the
                    ' cache; a denied row adds the denial text and skips all its other checks.
                    permissao = ObterValidadePermissao(login, ins.Empresa, ins.Obra, "OBPLNOBR",
                                                                    EnumPermissaoUAU.Alteracao)

                    If Not permissao.TemPermissao Then
                        ' Messages are deduplicated by searching the accumulated text, so the same
                        ' denial on ten rows of one work is listed once.
                        If Not resultado.Mensagem.Contains(permissao.MensValidacao) Then
                            resultado.AddMensagem(permissao.MensValidacao)
                        End If
                        Continue For
                    End If

                    ' Readable row identifier appended to most messages so the caller can locate
                    ' the offending row; since it differs per row, messages that include it are
                    ' seldom suppressed as duplicates. It is built before any code is replaced, so
                    ' it shows the posted values.
                    chavePl = "Empresa: " & ins.Empresa & " Obra : " & ins.Obra & " Produto: " & ins.Produto & " Contrato: " & ins.Contrato & " Item: " & ins.Item.ToString & " Servico: " & ins.Servico.ToString & " Mês PL: " & ins.MesPl & " Insumo: " & ins.Insumo

                    ' The duplicate test searches for the company text without the row identifier,
                    ' so it only suppresses the message when an earlier one already named this
                    ' company.
                    If ObterRowCountEmpresa(ins.Empresa) = 0 Then
                        If Not resultado.Mensagem.Contains(String.Format("Empresa <{0}> não cadastrada", ins.Empresa)) Then
                            resultado.AddMensagem(String.Format("Empresa <{0}> não cadastrada. ", ins.Empresa) & chavePl)
                        End If
                        Continue For
                    End If

                    ' A found work replaces ins.Obra with the stored Cod_obr, so the access check
                    ' and every later filter and the conversion step use the stored code rather
                    ' than the posted text.
                    Dim rsObras As Talledex.UAU.Repositorio.Obras = ObterObra(ins.Empresa, ins.Obra)

                    If rsObras.RowCount = 0 Then
                        If Not resultado.Mensagem.Contains(String.Format("Obra <{0}> não cadastrada para a empresa <{1}>.", ins.Obra, ins.Empresa)) Then
                            resultado.AddMensagem(String.Format("Obra <{0}> não cadastrada para a empresa <{1}>.", ins.Obra, ins.Empresa) & chavePl)
                        End If
                        Continue For
                    End If

                    ins.Obra = rsObras.Cod_obr
                    resultadoAcesso = ObterAcessoUsuarioNaObra(login, ins.Empresa, ins.Obra)

                    If Not resultadoAcesso.Sucesso Then
                        If Not resultado.Mensagem.Contains(resultadoAcesso.Mensagem) Then
                            resultado.AddMensagem(resultadoAcesso.Mensagem)
                        End If
                        Continue For
                    End If

                    ' Product must be nonzero and either positive or exactly -3: 5 and -3 pass, 0
                    ' gets the must-be-informed message and -1 the not-valid one. The contract
                    ' checks below follow the same rule.
                    If ins.Produto = 0 Then
                        If Not resultado.Mensagem.Contains("O código do produto deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O código do produto deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    If Not ((ins.Produto > 0) Or ins.Produto = -3) Then
                        If Not resultado.Mensagem.Contains("O código do produto <" & CStr(ins.Produto) & "> não é válido. ") Then
                            resultado.AddMensagem("O código do produto <" & CStr(ins.Produto) & "> não é válido. " & chavePl)
                        End If
                        Continue For
                    End If

                    If ins.Contrato = 0 Then
                        If Not resultado.Mensagem.Contains("O código do contrato deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O código do contrato deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    If Not (ins.Contrato > 0 Or ins.Contrato = -3) Then
                        If Not resultado.Mensagem.Contains("O código do contrato <" & CStr(ins.Contrato) & "> não é válido.") Then
                            resultado.AddMensagem("O código do contrato <" & CStr(ins.Contrato) & "> não é válido." & chavePl)
                        End If
                        Continue For
                    End If

                    ' Item, service, input and month must each be non-empty after trimming; a
                    ' Nothing value is caught by IsNullOrEmpty before Trim is reached.
                    If String.IsNullOrEmpty(ins.Item) OrElse ins.Item.Trim = "" Then
                        If Not resultado.Mensagem.Contains("O código do item deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O código do item deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    If String.IsNullOrEmpty(ins.Servico) OrElse ins.Servico.Trim = "" Then
                        If Not resultado.Mensagem.Contains("O código do servico deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O código do serviço deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    If String.IsNullOrEmpty(ins.Insumo) OrElse ins.Insumo.Trim = "" Then
                        If Not resultado.Mensagem.Contains("O código do insumo deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O código do insumo deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    If String.IsNullOrEmpty(ins.MesPl) OrElse ins.MesPl.Trim = "" Then
                        If Not resultado.Mensagem.Contains("O mês de planejamento deve ser informado. " & chavePl) Then
                            resultado.AddMensagem("O mês de planejamento deve ser informado. " & chavePl)
                        End If
                        Continue For
                    End If

                    ' Month format rule: the helper's output must be numeric and at least six
                    ' characters, its first two characters must compare strictly between 00 and 13
                    ' as text, and the posted MesPl must have a slash as its third character. A
                    ' month written with one digit fails, because the slash lands in second
                    ' position; month 13 fails the text comparison.
                    periodo = MetodosGerais.ValidaTextoSomenteLetrasNumeros(ins.MesPl)

                    If Not IsNumeric(periodo) Or periodo.Length < 6 Or Mid(periodo, 1, 2) <= "00" Or Mid(periodo, 1, 2) >= "13" Or Mid(ins.MesPl, 3, 1) <> "/" Then
                        If Not resultado.Mensagem.Contains("O mês de planejamento deve ser do tipo numérico e estar no formato mm/yyyy. " & chavePl) Then
                            resultado.AddMensagem("O mês de planejamento deve ser do tipo numérico e estar no formato mm/yyyy. " & chavePl)
                        End If
                        Continue For
                    End If

                    ' The month is turned into a date by prefixing 01/ and parsing with the pt-BR
                    ' culture, day first, and must fall in the range ValidaIntervaloDatetime
                    ' accepts, the one quoted in the message.
                    If Not MetodosGerais.ValidaIntervaloDatetime(ConverterTextoEmData("01/" & ins.MesPl, "pt-BR")) Then
                        If Not resultado.Mensagem.Contains("O mês de planejamento deve estar entre 01/1753 e 12/9999. " & chavePl) Then
                            resultado.AddMensagem("O mês de planejamento deve estar entre 01/1753 e 12/9999. " & chavePl)
                        End If
                        Continue For
                    End If

                    ' The input must exist in the general catalog; on success ins.Insumo takes the
                    ' catalog's Cod_ins form. This message is added without the duplicate test, so
                    ' it repeats for every failing row.
                    insumoGeral.Filter = ""
                    insumoGeral.Filter = String.Format("Cod_ins = '{0}'", ins.Insumo)

                    If insumoGeral.RowCount = 0 Then
                        resultado.AddMensagem(String.Format("O insumo <{0}> não foi encontrado no cadastro de insumos gerais. ", ins.Insumo) & chavePl)
                        Continue For
                    End If

                    ins.Insumo = insumoGeral.Cod_ins

                    ' An input already present in this service's planning is rejected when
                    ' AtInat_pi is 1; an input with no planning row at all passes this check.
                    planejamentoInsumo.Filter = ""
                    planejamentoInsumo.Filter = String.Format("Empresa_pi = {0} AND Item_pi = '{1}' AND Serv_pi = '{2}' AND Prod_pi = {3} AND Contrato_pi = {4} AND Obra_pi = '{5}' AND CodIns_pi = '{6}'", ins.Empresa, ins.Item, ins.Servico, ins.Produto, ins.Contrato, ins.Obra, ins.Insumo)

                    If planejamentoInsumo.RowCount <> 0 Then
                        If planejamentoInsumo.AtInat_pi = 1 Then
                            resultado.AddMensagem(String.Format("O insumo <{0}> está inativo no planejamento da obra. ", ins.Insumo) & chavePl)
                            Continue For
                        End If
                    End If

                    ' The service must have a PlanTotal row; ins.Servico is replaced with the
                    ' stored Serv_plt before the inactive test, so the inactive message shows the
                    ' stored code.
                    planejamentoTotal.Filter = ""
                    planejamentoTotal.Filter = String.Format("Contrato_plt = {0} AND Empresa_plt = {1} AND Item_plt = '{2}' AND Obra_plt = '{3}' AND Prod_plt = {4} AND Serv_plt = '{5}'", ins.Contrato, ins.Empresa, ins.Item, ins.Obra, ins.Produto, ins.Servico)

                    If planejamentoTotal.RowCount = 0 Then
                        resultado.AddMensagem(String.Format("O serviço <{0}> não foi encontrado no planejamento da obra.", ins.Servico) & chavePl)
                        Continue For
                    Else
                        ins.Servico = planejamentoTotal.Serv_plt
                        If planejamentoTotal.AtInat_plt = 1 Then
                            resultado.AddMensagem(String.Format("O serviço <{0}> está inativo no planejamento da obra. ", ins.Servico) & chavePl)
                            Continue For
                        End If
                    End If

                    ' The month must lie within the service's start and end, compared after
                    ' rendering them as day/month/year text and re-parsing, which drops any time
                    ' of day. These two checks and the missing-PlServ check add a message without
                    ' skipping the row, so its remaining checks still run and can add more
                    ' messages.
                    If CDate(ins.MesPl) < CDate(planejamentoTotal.DataIni_plt.ToString("dd/MM/yyyy")) Then
                        If Not resultado.Mensagem.Contains(String.Format("Mês PL informado <{0}> é menor que a data de início do serviço. ", ins.MesPl) & chavePl & String.Format(" Período do serviço: {0} até {1}", planejamentoTotal.DataIni_plt.ToString("dd/MM/yyyy"), planejamentoTotal.DataFim_plt.ToString("dd/MM/yyyy"))) Then
                            resultado.AddMensagem(String.Format("Mês PL informado <{0}> é menor que a data de início do serviço. ", ins.MesPl) & chavePl & String.Format(" Período do serviço: {0} até {1}", planejamentoTotal.DataIni_plt.ToString("dd/MM/yyyy"), planejamentoTotal.DataFim_plt.ToString("dd/MM/yyyy")))
                        End If
                    End If

                    If CDate(ins.MesPl) > CDate(planejamentoTotal.DataFim_plt.ToString("dd/MM/yyyy")) Then
                        If Not resultado.Mensagem.Contains(String.Format("Mês PL informado <{0}> é maior que a data de final do serviço. ", ins.MesPl) & chavePl & String.Format(" Período do serviço: {0} até {1}", planejamentoTotal.DataIni_plt.ToString("dd/MM/yyyy"), planejamentoTotal.DataFim_plt.ToString("dd/MM/yyyy"))) Then
                            resultado.AddMensagem(String.Format("Mês PL informado <{0}> é maior que a data de final do serviço. ", ins.MesPl) & chavePl & String.Format(" Período do serviço: {0} até {1}", planejamentoTotal.DataIni_plt.ToString("dd/MM/yyyy"), planejamentoTotal.DataFim_plt.ToString("dd/MM/yyyy")))
                        End If
                    End If

                    ' A month with no planned service quantity is reported, and as with the date
                    ' checks the row's processing goes on.
                    servicoPlan.Filter = ""
                    servicoPlan.Filter = String.Format("Contrato_pls = {3} AND Empresa_pls = {0} AND Item_pls = '{5}' AND Mes_pls = #{1:yyyy-MM-dd}# AND Obra_pls = '{2}' AND Prod_pls = {6} AND Serv_pls = '{4}'", ins.Empresa, CDate(ins.MesPl), ins.Obra, ins.Contrato, ins.Servico, ins.Item, ins.Produto)

                    If servicoPlan.RowCount = 0 Then
                        resultado.AddMensagem(String.Format("Não há quantidade planejada para o serviço <{0}> no mês <{1}>. ", ins.Servico, ins.MesPl) & chavePl)
                    End If

                    ' At least one of quantity and price must be given. In the negative checks
                    ' below, a Nothing value makes the comparison Nothing, which If treats as
                    ' false, so an absent quantity or price never produces the negative-value
                    ' message.
                    If IsNothing(ins.quantidade) And IsNothing(ins.preco) Then
                        resultado.AddMensagem("Deve ser informado a quantidade ou o preço para alteração. " & chavePl)
                        Continue For
                    End If

                    If ins.quantidade < 0 Then
                        resultado.AddMensagem("Não é permitido alterar a quantidade para um valor negativo. " & chavePl & " Quantidade: " & (ins.quantidade))
                    End If

                    If ins.preco < 0 Then
                        resultado.AddMensagem("Não é permitido alterar o preço para um valor negativo. " & chavePl & " Preço: " & (ins.preco))
                    End If
                Next

                ' Any message, including those from rows whose checks continued, makes the whole
                ' batch fail.
                resultado.Sucesso = resultado.Mensagem = ""
                Return resultado
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Flattens the first table of a SiPend recordset into SaldoSIPlanejada objects, with
        ''' amounts formatted as text. Decimal places come from configuration, except the total
        ''' precision, which is forced to 2. Rows whose G1G2_ins is 1 format approved, available and
        ''' work-balance values with the quantity precision; other rows, and the projected value on
        ''' every row, use 2. An approved 12.3456 with G1G2 1 and quantity precision 4 keeps four
        ''' decimals; with G1G2 2 it becomes 12.35 in the current culture's format.
        ''' </summary>
        Private Function MontaListaSaldoInsumoPlanejado(sipend As SiPend) As List(Of PlanejamentoIntegracao.SaldoSIPlanejada)
            Dim listaSaldoInsumo As New List(Of PlanejamentoIntegracao.SaldoSIPlanejada)
            Dim classConfig As New GerConfiguracoesUAU
            Dim casaDecimal As New CasaDecimal

            Try
                casaDecimal = classConfig.ObterConfiguracaoDeCasasDecimais
                casaDecimal.Total = 2

                ' Columns are read by name and converted implicitly into the model's properties;
                ' PlMes_si is shown as MM/yyyy month text.
                listaSaldoInsumo = sipend.GetDataSet.Tables(0).AsEnumerable.Select(Function(obj) New PlanejamentoIntegracao.SaldoSIPlanejada() With {
                                        .Empresa = obj("Empresa_si"),
                                        .Obra = obj("Obra_si"),
                                        .DescEmpresa = obj("Desc_emp"),
                                        .DescObra = obj("descr_obr"),
                                        .Produto = obj("Prod_si"),
                                        .DescProduto = obj("DescricaoProd"),
                                        .Contrato = obj("Contrato_si"),
                                        .DescContrato = obj("DescContrato"),
                                        .Item = obj("Item_si"),
                                        .Servico = obj("Comp_si"),
                                        .DescServico = obj("Descr_plt"),
                                        .Insumo = obj("Ins_si"),
                                        .DescInsumo = obj("Descr_ins"),
                                        .MesPl = CDate(obj("PlMes_si")).ToString("MM/yyyy"),
                                        .TipoControle = obj("G1G2_ins"),
                                        .ValorProjetado = FormatNumber(obj("Projetado"), casaDecimal.Total),
                                        .ValorAprovado = FormatNumber(obj("Aprovado"), If(obj("G1G2_ins") = 1, casaDecimal.Qtde, casaDecimal.Total)),
                                        .TotalDisponivelMes = FormatNumber(obj("Pendente"), If(obj("G1G2_ins") = 1, casaDecimal.Qtde, casaDecimal.Total)),
                                        .SaldoObra = FormatNumber(obj("SaldoObra"), If(obj("G1G2_ins") = 1, casaDecimal.Qtde, casaDecimal.Total))
                                    }).ToList()

                Return listaSaldoInsumo

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Converts the posted models with ConverterListaPlanejamentoModelo, so every item needs
        ''' InsumoPL and ServicoPL, and returns the planned inputs as a table named CompIns.
        ''' </summary>
        <Route("CarregarValoresInsServPlanejadosWeb")>
        Function CarregarValoresInsServPlanejadosWeb(request As List(Of PlanejamentoModelo)) As IHttpActionResult
            Dim classe As New GerPlanejamento()
            Dim linhas As New CompIns
            Dim listaPlan = New List(Of Talledex.UAU.Comp.Planejamento)

            Try
                listaPlan = ConverterListaPlanejamentoModelo(request)
                Return RetornaDataTableJson(classe.RetornarInsumosPlanejados(listaPlan).DefaultView.RetornaDataTable("CompIns"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Only key fields and MesDate are copied here; GerarChavePlanejamentoPorServico turns the
        ''' list into keys that ConsultarCompinsPorParametros queries. Unlike the converter, this
        ''' mapping never touches InsumoPL or ServicoPL, so posted items may omit them.
        ''' </summary>
        <Route("ConsultarPlanejamentoPorServico")>
        Function ConsultarPlanejamentoPorServico(request As List(Of PlanejamentoModelo)) As IHttpActionResult
            Dim classe As New GerPlanejamento()
            Dim linhas As New CompIns
            Dim listaPlan = New List(Of Talledex.UAU.Comp.Planejamento)
            Dim listaempresapCtiPMes As New List(Of String)

            Try
                listaPlan = request.Select(Function(item) New Talledex.UAU.Comp.Planejamento() With {
                    .Empresa = item.Empresa,
                    .Obra = item.Obra,
                    .Produto = item.Produto,
                    .Contrato = item.Contrato,
                    .Item = item.Item,
                    .Servico = item.Servico,
                    .Insumo = item.Insumo,
                    .MesDate = item.MesDate
                    }).ToList()

                listaempresapCtiPMes = classe.GerarChavePlanejamentoPorServico(listaPlan)

                Return RetornaDataTableJson(classe.ConsultarCompinsPorParametros(listaempresapCtiPMes).DefaultView.RetornaDataTable("CompIns"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the raw result of the service-planning change permission check for the user
        ''' named in the request body, with status 200.
        ''' </summary>
        <Route("ValidarPermissaoAlteracaoPl")>
        Function ValidarPermissaoAlteracaoPl(request As ValidarAlteracaoPLRequest) As IHttpActionResult
            Dim classe As New ValidacoesServico()

            Try
                Dim result = classe.ValidarPermissaoAlteracaoServicoPlanejamento(request.usuario)
                Return Me.Ok(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Validates one edited grid row after MontarObjetoPlanejamento shapes it; the validation
        ''' result is returned as is with status 200, whether it approves the change or not.
        ''' </summary>
        <Route("ValidarAlteracaoPLGrid")>
        Function ValidarAlteracaoPLGrid(request As PlanejamentoModelo) As IHttpActionResult
            Dim plejamento = New Talledex.UAU.Comp.Planejamento()
            Dim classe As New ValidacoesPlanejamento()

            Try
                Dim result = classe.ValidarAlteracaoPLGrid(MontarObjetoPlanejamento(request))
                Return Me.Ok(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Builds one business Planejamento from a grid model; it carries a route attribute but is
        ''' also called directly by ValidarAlteracaoPLGrid. The model's ServicoPL and InsumoPL must
        ''' be present, otherwise the exception is rethrown.
        ''' </summary>
        <Route("MontarObjetoPlanejamento")>
        Function MontarObjetoPlanejamento(request As PlanejamentoModelo) As Talledex.UAU.Comp.Planejamento
            Dim itenPlan = New Talledex.UAU.Comp.Planejamento()
            Try
                itenPlan.Empresa = request.Empresa
                itenPlan.Obra = request.Obra
                itenPlan.Produto = request.Produto
                itenPlan.Contrato = request.Contrato
                itenPlan.Item = request.Item
                itenPlan.Servico = request.Servico
                itenPlan.Insumo = request.Insumo
                itenPlan.MesFormatado = request.MesFormatado
                itenPlan.MesDate = request.MesDate.ToString("dd/MM/yyyy")
                itenPlan.Mes = request.Mes
                ' A row without an input is a service-level row, so its quantity is the service's
                ' Qdade_pls; otherwise the input quantity is used. VB's = treats Nothing and empty
                ' text alike, so a Nothing Insumo also selects the service quantity.
                itenPlan.Qtde = If(request.Insumo = "", request.ServicoPL.Qdade_pls, request.Qtde)
                itenPlan.QtdeOriginal = request.QtdeOriginal
                itenPlan.Preco = request.Preco
                itenPlan.PrecoOriginal = request.PrecoOriginal
                ' The nested PlanServInfo receives QdadeAlterada rather than Qdade_pls, so for
                ' service rows the top-level Qtde and the nested quantity can differ.
                itenPlan.ServicoPL = New Talledex.UAU.Comp.Planejamento.ServicoPlanejamento() With {
                                                           .prodEquipe = request.ServicoPL.prodEquipe,
                                                           .planServ = New PlanServInfo() With {
                                                            .Qdade_pls = request.ServicoPL.QdadeAlterada},
                                                           .ValidarCusto = request.ServicoPL.ValidarCusto
                                                           }

                itenPlan.InsumoPL = New Talledex.UAU.Comp.Planejamento.Compins() With {
                    .G1G2 = request.InsumoPL.G1G2,
                    .TipoInsumo = request.InsumoPL.tipoInsumo
                }
                itenPlan.QtdeTotalDistribuidoPl = request.QtdeTotalDistribuidoPl
                Return itenPlan
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns planned input balances for a company and work, optionally narrowed by product,
        ''' contract, item, service, input and month. Checks run in order, each returning early:
        ''' company registered, work registered, user access to the work, OBPLNOBR query permission,
        ''' then month format and range when a month is sent. A non-numeric company code makes
        ''' Short.Parse throw, which ends in the server-error response.
        ''' </summary>
        <Route("ConsultarSaldoSIPlanejada")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Insumos do planejamento", GetType(List(Of PlanejamentoIntegracao.SaldoSIPlanejada)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarSaldoSIPlanejada(request As ConsultarSaldoSIPlanejadaRequest) As IHttpActionResult
            Dim validacao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim classeGerPermissoes As New GerPermissoes
            Dim usuario = UCase(UsuarioAutenticado())
            Dim classe As New GerPlanejamento
            Dim retornoSaldoSIList As New List(Of PlanejamentoIntegracao.SaldoSIPlanejada)
            Dim sipend As New SiPend
            Dim classeGerObras As New GerObras
            Dim resultadoAcesso As New Talledex.UAU.Comp.ResultadoExecucao
            Dim classeGerEmpresas As New GerEmpresas
            Dim compins As New CompIns
            Dim rsCompIns As New UAUADODB.RecordsetClass

            Dim sql As String
            Dim periodo As String

            Try
                If classeGerEmpresas.ConsultarEmpresaChave(Short.Parse(request.Empresa)).RowCount = 0 Then
                    Return ResponseHandler.BadRequest("Empresa <" & CStr(request.Empresa) & "> não cadastrada.")
                End If

                If classeGerObras.ConsultarObras(Short.Parse(request.Empresa), request.Obra).RowCount = 0 Then
                    Return ResponseHandler.BadRequest("Obra <" & request.Obra & "> não cadastrada para a empresa <" & CStr(request.Empresa) & ">.")
                End If

                resultadoAcesso = classeGerObras.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)

                If Not resultadoAcesso.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultadoAcesso.Mensagem)
                End If

                ' This permission check takes only the user, program and type, unlike the
                ' per-company and per-work check used in the update path.
                validacao = classeGerPermissoes.UsuarioPossuiPermissao(usuario, "OBPLNOBR", EnumPermissaoUAU.Consulta)
                If Not validacao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validacao.MensValidacao)
                End If

                ' MesPl is optional here; when present it must obey the same mm/yyyy and range
                ' rules as the update validation.
                If Not String.IsNullOrEmpty(request.MesPl) Then
                    periodo = MetodosGerais.ValidaTextoSomenteLetrasNumeros(request.MesPl)

                    If Not IsNumeric(periodo) Or periodo.Length < 6 Or Mid(periodo, 1, 2) <= "00" Or Mid(periodo, 1, 2) >= "13" Or Mid(request.MesPl, 3, 1) <> "/" Then
                        Return ResponseHandler.BadRequest("O mês de planejamento deve ser do tipo numérico e estar no formato mm/yyyy.")
                    End If

                    If Not MetodosGerais.ValidaIntervaloDatetime(ConverterTextoEmData("01/" & request.MesPl, "pt-BR")) Then
                        Return ResponseHandler.BadRequest("O mês de planejamento deve estar entre 01/1753 e 12/9999.")
                    End If
                End If

                ' A composition query built with the same filters serves as an existence check: if
                ' it returns no rows, the request gets a not-found message as a bad request before
                ' the balance query runs.
                sql = Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.TabCompIns,
                                                        request.Empresa, request.Obra, request.Insumo,
                                                        "", request.Item, request.Servico, request.Produto, request.Contrato, " Empresa_Cins ", "", "", "", False, False, False, False,
                                                        Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.FULL_OUTER_JOIN,
                                                        "", False, False, False, False, "", "")

                If compins.LoadSqlRecordset(sql).EOF Then
                    Return ResponseHandler.BadRequest("Dados não encontrados. Verifique os campos informados!")
                End If

                ' An empty month is passed as Date.MinValue; otherwise MesPl is converted with
                ' CDate under the server culture.
                sipend = classe.ConsultarSiPendDetalhado(request.Empresa, request.Obra, request.Produto, request.Contrato, request.Item, request.Servico, If(String.IsNullOrEmpty(request.MesPl), Date.MinValue, CDate(request.MesPl)), request.Insumo)
                retornoSaldoSIList = MontaListaSaldoInsumoPlanejado(sipend)

                Return Me.Ok(retornoSaldoSIList)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Bulk update of input quantities and prices for integrations. The order is fixed:
        ''' validate the whole request, convert it with database values, write the rows to a
        ''' temporary table, expose them through InsumosParaAtualizacao, apply them per company and
        ''' work, then query the balances of every posted key. A validation failure returns all
        ''' collected messages as one bad request before anything is written.
        ''' </summary>
        <Route("AtualizarInsumosPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Insumos do planejamento", GetType(List(Of PlanejamentoIntegracao.SaldoSIPlanejada)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AtualizarInsumosPlanejamento(request As AtualizarInsumosPlanejamentoRequest) As IHttpActionResult
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim classeAlterarPlanejamento As EfetivarAprovacaoPlanejamento
            Dim listPlanejamento As List(Of Talledex.UAU.Comp.Planejamento)
            Dim permissao = New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim classePermissao = New GerPermissoes
            Dim usuario = UCase(UsuarioAutenticado())
            Dim classe As New GerPlanejamento
            Dim retornoSaldoSIList As New List(Of PlanejamentoIntegracao.SaldoSIPlanejada)
            Dim sipend As New SiPend
            Dim classeGerObras As New GerObras
            Dim classeGerEmpresas As New GerEmpresas
            Dim chaveServicos As String

            ' The acting user is the authenticated login, upper-cased, with the R$ currency label
            ' and the ManutencaoSI origin.
            classeAlterarPlanejamento = New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado), "R$", OrigemAlteracaoSI.ManutencaoSI)

            chaveServicos = String.Empty

            Try

                ' Validation must precede conversion, because it replaces work, input and service
                ' codes on the request that ConverterListaAlterarPlan then reads.
                resultado = ValidarListaAtualizarInsumoPlan(request, usuario)
                If Not resultado.Sucesso Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

                listPlanejamento = ConverterListaAlterarPlan(request)

                classeAlterarPlanejamento.InserirDadosNaTabelaTemporaria(listPlanejamento)

                classeAlterarPlanejamento.InsumosParaAtualizacao = listPlanejamento

                ' Each distinct (Empresa, Obra) pair is applied separately; the first pair that
                ' fails returns a bad request with its message, and pairs after it are not
                ' processed.
                For Each agrupador In listPlanejamento.GroupBy(Function(x) (x.Empresa, x.Obra)).ToList()

                    resultado = classeAlterarPlanejamento.AlterarPlanejamentoPelaTemp(agrupador.Key.Item1, agrupador.Key.Item2, OrigemAlteracaoSI.ManutencaoSI)

                    If Not resultado.Sucesso Then
                        Return ResponseHandler.BadRequest(resultado.Mensagem)
                    End If

                Next

                ' One key per posted input,
                ' empresa|obra|produto|contrato|item|servico|insumo|day/month/year, each followed
                ' by a comma; two inputs give k1,k2 once the trailing comma is removed. Repeated
                ' inputs yield repeated keys.
                For Each ins In request.Insumos

                    chaveServicos += String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7},", ins.Empresa, ins.Obra, ins.Produto, ins.Contrato, ins.Item, ins.Servico, ins.Insumo, CDate(ins.MesPl).ToString("dd/MM/yyyy"))
                Next

                ' With no inputs there is nothing to query, so an empty list is returned; this
                ' also keeps Remove from running on an empty string, where Length - 1 would be -1.
                If chaveServicos = String.Empty Then
                    Return Me.Ok(retornoSaldoSIList)
                End If

                chaveServicos = chaveServicos.Remove(chaveServicos.Length - 1, 1)

                sipend = classe.ConsultarSiPendDetalhado(chaveServicos)
                retornoSaldoSIList = MontaListaSaldoInsumoPlanejado(sipend)

                Return Me.Ok(retornoSaldoSIList)
            Catch ex As Exception
                ' Errors here are not turned into a server-error result: a new exception is thrown
                ' whose message holds the request serialized as JSON followed by the original
                ' message.
                Throw New Exception("Error. Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(request) + " --- " + ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Lists the planning requests awaiting approval by the user, department and position given
        ''' in the body, mapping each record to the API model. The origin code becomes a description
        ''' through GetDescricaoOrigem, and the registration date becomes text with CStr, so its
        ''' format follows the server culture.
        ''' </summary>
        <Route("ConsultarAprovacaoPlPendentePorUsuario")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovação planejamento", GetType(List(Of Models.Planejamento.SolicitacaoAprovacaoPlanejamento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarAprovacaoPlPendentePorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
            Dim listaSolicitacaoPlanejamento As New List(Of Models.Planejamento.SolicitacaoAprovacaoPlanejamento)

            Try
                listaSolicitacaoPlanejamento = classeGerAprovacaoPlanejamento _
                    .BuscarSolicitacaoPendenteAprovacaoUsuario(request.usuario, request.departamento, request.cargo) _
                    .AsEnumerable _
                    .Select(Function(obj)
                                Return New Models.Planejamento.SolicitacaoAprovacaoPlanejamento() With {
                                    .Num_Sap = obj.Num_Sap,
                                    .Empresa_sap = obj.Empresa_sap,
                                    .Obra_sap = obj.Obra_sap,
                                    .DescObra_sap = obj.DescObra_sap,
                                    .Desc_emp = obj.Desc_emp,
                                    .Origem_sap = GetDescricaoOrigem(obj.Origem_sap),
                                    .UsrCad_sap = obj.UsrCad_sap,
                                    .DataCad_sap = CStr(obj.DataCad_sap),
                                    .ValorImpactoCustoObra_sap = obj.ValorImpactoCustoObra_sap,
                                    .Descricao_sap = obj.Descricao_sap,
                                    .StatusAprovacao_sap = obj.StatusAprovacao_sap,
                                    .Justificativa_sap = obj.Justificativa_sap
                                }
                            End Function).ToList()


                Return Me.Ok(listaSolicitacaoPlanejamento)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Translates the numeric origin of a request into a fixed Portuguese label; codes 0 to 12
        ''' have labels, and any other value, such as 13 or -1, yields Indefinido.
        ''' </summary>
        Private Function GetDescricaoOrigem(codigo_origem As Integer) As String

            Select Case codigo_origem
                Case 0
                    Return "Planejamento"
                Case 1
                    Return "Fechamento de compra"
                Case 2
                    Return "Assistente de pagamento"
                Case 3
                    Return "Importação planejamento"
                Case 4
                    Return "Vinculo folha"
                Case 5
                    Return "Planejamento - Manutenção de serviço"
                Case 6
                    Return "Planejamento - Manutenção de insumo"
                Case 7
                    Return "Planejamento - Gantt"
                Case 8
                    Return "Planejamento - Replanejamento"
                Case 9
                    Return "Planejamento - Exportação para planejamento"
                Case 10
                    Return "Processo folha pagamento"
                Case 11
                    Return "Almoxarifado central"
                Case 12
                    Return "Assistente de pedido"
                Case Else
                    Return "Indefinido"
            End Select
        End Function

        ''' <summary>
        ''' Returns only how many pending requests the user has, delegating the count to
        ''' ConsultarQuantidadeAprovacaoPlPendentePorUsuarioMob and wrapping any error as a server
        ''' error.
        ''' </summary>
        <Route("ConsultarQuantidadeAprovacaoPlPendentePorUsuario")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovação planejamento", GetType(Integer))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarQuantidadeAprovacaoPlPendentePorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As IHttpActionResult

            Try
                Return Me.Ok(ConsultarQuantidadeAprovacaoPlPendentePorUsuarioMob(request))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Counts the pending requests returned by BuscarSolicitacaoPendenteAprovacaoUsuario for
        ''' the user, department and position; errors propagate to the caller, here the action
        ''' above.
        ''' </summary>
        Public Function ConsultarQuantidadeAprovacaoPlPendentePorUsuarioMob(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As Integer
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return classeGerAprovacaoPlanejamento _
                    .BuscarSolicitacaoPendenteAprovacaoUsuario(request.usuario, request.departamento, request.cargo).Count()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the service items of one approval request, copying the recordset rows into
        ''' ServicoSolicitadoAprovacaoPlanejamento objects with RecordToList.
        ''' </summary>
        <Route("ConsultarSolicitacaoServicoPL")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Itens de solicitação de aprovação de serviços do planejamento", GetType(List(Of ServicoSolicitadoAprovacaoPlanejamento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarSolicitacaoServicoPL(request As ConsultarSolicitacaoPLRequest) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return Me.Ok(Utilitarios.RecordToList(Of ServicoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesServicoPorChave(request.numSolicitacao).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same as the service listing above, for the input items of the request.
        ''' </summary>
        <Route("ConsultarSolicitacaoInsumoPL")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Itens de solicitação de aprovação de insumos do planejamento", GetType(List(Of InsumoSolicitadoAprovacaoPlanejamento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarSolicitacaoInsumoPL(request As ConsultarSolicitacaoPLRequest) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return Me.Ok(Utilitarios.RecordToList(Of InsumoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesInsumoPorChave(request.numSolicitacao).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Integration route for refusing one request; the call is identical to
        ''' RecusaSolicitacaoPlanejamentoGeral, with the authenticated login upper-cased.
        ''' </summary>
        <Route("RecusarSolicitacaoPlanejamentoGeral")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Recusa da solicitação de planejamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function RecusarSolicitacaoPlanejamentoGeral(request As SolicitacaoPlanejamento) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeGerAprovacaoPlanejamento.RecusarSolicitacaoPlanejamentoGeral(request.NumSolicitacao, UCase(UsuarioAutenticado())))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Refuses several requests in one call, reading the numbers from NumSolicitacoes rather
        ''' than NumSolicitacao.
        ''' </summary>
        <Route("RecusarSolicitacaoPlanejamentoGeralEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Recusa da solicitação de planejamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function RecusarSolicitacaoPlanejamentoGeralEmLote(request As SolicitacaoPlanejamento) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeGerAprovacaoPlanejamento.RecusarSolicitacaoPlanejamentoGeralEmLote(request.NumSolicitacoes, UCase(UsuarioAutenticado())))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Approves one request as the authenticated login, upper-cased, passing the department and
        ''' position from the body.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovar solicitação de planejamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AprovarSolicitacaoPlanejamento(request As AprovarSolicitacaoPlanejamentoRequest) As IHttpActionResult
            Dim classeEfetivarSolicitacao As New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeEfetivarSolicitacao.AprovarSolicitacao(request.NumSolicitacao, request.Departamento, request.Cargo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Approves several requests in one call with department and position from the body; the
        ''' fourth argument is passed as Nothing.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovar solicitação de planejamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AprovarSolicitacaoPlanejamentoEmLote(request As AprovarSolicitacaoPlanejamentoEmLoteRequest) As IHttpActionResult
            Dim classeEfetivarSolicitacao As New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeEfetivarSolicitacao.AprovarSolicitacaoEmLote(request.NumSolicitacoes, request.Departamento, request.Cargo, Nothing))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Approves selected services of one request. Each service becomes a pipe-joined key
        ''' empresa|obra|produto|contrato|item|servico|data; company 1, work A01, product 2,
        ''' contract 3, item 01, service S1 and date d give 1|A01|2|3|01|S1|d. A fresh StringBuilder
        ''' per service keeps one key from running into the next.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoServicosEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovar solicitação de planejamento de serviços em lote.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AprovarSolicitacaoPlanejamentoServicosEmLote(request As SolicitacaoPlanejamentoServico) As IHttpActionResult
            Dim classeEfetivarSolicitacao As New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
            Dim chave = New StringBuilder

            Dim listaChaves As New List(Of String)
            Try

                For Each service In request.ChavesServico
                    chave.Append(String.Concat(service.empresa, "|", service.obra, "|", service.produto, "|", service.contrato, "|", service.item, "|", service.servico, "|", service.data))
                    listaChaves.Add(chave.ToString())
                    chave = New StringBuilder
                Next

                Return ResponseHandler.OkResultadoExecusao(classeEfetivarSolicitacao.AprovarSolicitacaoServicosEmLote(request.NumSolicitacao, listaChaves, request.Departamento, request.Cargo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Approves input items of requests by their item ids rather than by composite keys.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoInsumosEmLote")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Aprovar solicitação de planejamento de insumos em lote.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AprovarSolicitacaoPlanejamentoInsumosEmLote(request As AprovarSolicitacaoPlanejamentoInsumosEmLoteRequest) As IHttpActionResult
            Dim classeEfetivarSolicitacao As New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(classeEfetivarSolicitacao.AprovarSolicitacaoInsumosEmLote(request.IdsItensSolicitacao, request.Departamento, request.Cargo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Creates a service in the planning total acting as req.Usuario, with the given item,
        ''' product, contract and cost type.
        ''' </summary>
        <Route("InserirServicoPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir serviços no planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function InserirServicoPlanejamento(req As InserirServicoPlanejamento) As IHttpActionResult
            Dim planejamentoObra As New GerPlanejamentoObra(req.Usuario)
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(planejamentoObra.InserirPlanTotal(req.Empresa, req.Obra, req.Item, req.Servico, req.Produto, req.Contrato, req.TipoDeCusto))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same insertion with an external code, which ConsultarServicoPlanejamentoIntegrado and
        ''' AtualizarServicoPlanejamentoIntegrado later use to find the row.
        ''' </summary>
        <Route("InserirServicoPlanejamentoIntegrado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir serviços no planejamento integrado.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function InserirServicoPlanejamentoIntegrado(req As InserirServicoPlanejamentoIntegrado) As IHttpActionResult
            Dim planejamentoObra As New GerPlanejamentoObra(req.Usuario)
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

            Try
                Return ResponseHandler.OkResultadoExecusao(planejamentoObra.InserirPlanTotal(req.Empresa, req.Obra, req.Item, req.Servico, req.Produto, req.Contrato, req.TipoDeCusto, req.CodigoExterno))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the planning-total row of one service as a table taken from the recordset's data
        ''' set.
        ''' </summary>
        <Route("ConsultarServicoPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar serviço do planejamento.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarServicoPlanejamento(req As ConsultarServicoPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal

            Try
                Return RetornaDataTableJson(planejamentoTotal.ConsultarPlanTotalPorChave(req.Empresa, req.Obra, req.Item, req.Servico, req.Produto, req.Contrato).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Item-level lookup: -1 is passed as the service, the same value AtualizarItemPlanejamento
        ''' uses when loading an item for renaming.
        ''' </summary>
        <Route("ConsultarItemPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar item do planejamento.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarItemPlanejamento(req As ConsultarItemPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal

            Try
                Return RetornaDataTableJson(planejamentoTotal.ConsultarPlanTotalPorChave(req.Empresa, req.Obra, req.Item, "-1", req.Produto, req.Contrato).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Finds the planning-total row by the external code alone, without company or work.
        ''' </summary>
        <Route("ConsultarServicoPlanejamentoIntegrado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar serviço do planejamento integrado.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarServicoPlanejamentoIntegrado(req As ConsultarServicoPlanejamentoIntegrado) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal

            Try
                Return RetornaDataTableJson(planejamentoTotal.ConsultarPlanTotalPorCodigoExterno(req.CodigoExterno).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Copies key, quantity and start and end dates into a new PlanTotalInfo and hands it to
        ''' GerPlanejamentoObra; unlike the integrated variant it does not load the stored row
        ''' first, so fields not set here keep the defaults of a new PlanTotalInfo.
        ''' </summary>
        <Route("AtualizarServicoPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar serviço do planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function AtualizarServicoPlanejamento(req As AtualizarServicoPlanejamento) As IHttpActionResult
            Dim planejamentoObra As New GerPlanejamentoObra
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
            Dim planejamentoTotalInfo As PlanTotalInfo

            Try
                planejamentoTotalInfo = New PlanTotalInfo() With {
                                            .Empresa_plt = req.Empresa,
                                            .Obra_plt = req.Obra,
                                            .Item_plt = req.Item,
                                            .Serv_plt = req.Servico,
                                            .Prod_plt = req.Produto,
                                            .Contrato_plt = req.Contrato,
                                            .Qtde_plt = req.Qtde,
                                            .DataIni_plt = req.DataInicio,
                                            .DataFim_plt = req.DataTermino}

                Return ResponseHandler.OkResultadoExecusao(planejamentoObra.AtualizarServicoPlanejamento(planejamentoTotalInfo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Updates a service found by external code, starting from the stored row so unspecified
        ''' fields keep their values; a Qtde of -1 keeps the stored quantity. Changing the start or
        ''' end date when the budget-link check does not succeed requires the OBVINCORCPLAN change
        ''' permission; with it, the link is removed after a successful update.
        ''' </summary>
        <Route("AtualizarServicoPlanejamentoIntegrado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar serviço do planejamento integrado.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function AtualizarServicoPlanejamentoIntegrado(req As AtualizarServicoPlanejamentoIntegrado) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal(req.Usuario)
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim planejamentoTotalInfo As New PlanTotalInfo

            Dim classeGerPlanejamento = New GerPlanejamento
            Dim classegerPermissao = New GerPermissoes
            Dim permissao = New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim classeGerOrcamento As New GerOrcamento
            Dim alterouDataInicialOrFinal As Boolean

            Try

                Try
                    planejamentoTotalInfo = planejamentoTotal.ConsultarPlanTotalPorCodigoExterno(req.CodigoExterno).GetInfoData

                    If Not req.Qtde = -1 Then
                        planejamentoTotalInfo.Qtde_plt = req.Qtde
                    End If

                    ' A date counts as changed only when it is a valid date and differs from the
                    ' stored one; with both unchanged, the budget-link check is skipped entirely.
                    If (IsDate(req.DataInicio) AndAlso CDate(req.DataInicio) <> planejamentoTotalInfo.DataIni_plt) _
                    Or (IsDate(req.DataTermino) AndAlso CDate(req.DataTermino) <> planejamentoTotalInfo.DataFim_plt) Then
                        resultado = classeGerPlanejamento.VerificarVinculoPlanComOrcamentoPorServico(planejamentoTotalInfo.Empresa_plt, planejamentoTotalInfo.Obra_plt, planejamentoTotalInfo.Prod_plt, planejamentoTotalInfo.Contrato_plt,
                                                                               planejamentoTotalInfo.Item_plt, planejamentoTotalInfo.Serv_plt, AltPlan.O, False)
                        ' Without the permission the response is 200 with the check's messages, a
                        ' blank line and an instruction naming the program and company|work, and
                        ' nothing is updated.
                        If Not resultado.Sucesso Then
                            permissao = classegerPermissao.UsuarioPossuiPermissao(req.Usuario, planejamentoTotalInfo.Empresa_plt, planejamentoTotalInfo.Obra_plt, "OBVINCORCPLAN", EnumPermissaoUAU.Alteracao)
                            If Not permissao.TemPermissao Then
                                resultado.AddMensagem(" ")
                                resultado.AddMensagem($"Para prosseguir, solicite sua permissão de alteração para o programa OBVINCORCPLAN e para a seguinte Empresa|Obra: {planejamentoTotalInfo.Empresa_plt}|{planejamentoTotalInfo.Obra_plt}.")
                                Return ResponseHandler.OkResultadoExecusao(resultado)
                            Else
                                alterouDataInicialOrFinal = True
                            End If
                        End If
                    End If

                    ' Dates equal to Date.MinValue leave the stored dates untouched; any other
                    ' value is parsed with Date.Parse and replaces them. A value CDate cannot
                    ' convert throws and ends in the server-error response.
                    If CDate(req.DataInicio) <> Date.MinValue Then
                        planejamentoTotalInfo.DataIni_plt = Date.Parse(req.DataInicio)
                    End If

                    If CDate(req.DataTermino) <> Date.MinValue Then
                        planejamentoTotalInfo.DataFim_plt = Date.Parse(req.DataTermino)
                    End If

                    ' The update and the link removal run only after
                    ' ValidarAtualizacaoPlanTotalPlanejamento succeeds; otherwise its messages
                    ' become the response.
                    resultado = planejamentoTotal.ValidarAtualizacaoPlanTotalPlanejamento(planejamentoTotalInfo)

                    If resultado.Sucesso Then
                        resultado = planejamentoTotal.AtualizarPlanTotal(planejamentoTotalInfo)
                        ' The link is removed only when the update succeeded and a date change was
                        ' authorized above.
                        If resultado.Sucesso And alterouDataInicialOrFinal Then
                            'Removendo o vinculo da atividade do planejamento com a atividade do orçamento
                            classeGerOrcamento.RemoverVinculoPlanejamentoComOrcamentoPorServico(planejamentoTotalInfo.Empresa_plt, planejamentoTotalInfo.Obra_plt, planejamentoTotalInfo.Prod_plt, planejamentoTotalInfo.Contrato_plt,
                                                                planejamentoTotalInfo.Item_plt, planejamentoTotalInfo.Serv_plt)
                        End If
                    End If

                Catch ex As Exception
                    Throw
                End Try

                Return ResponseHandler.OkResultadoExecusao(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Renames an item: loads its planning-total row with service -1, sets Descr_plt to the new
        ''' description, validates and updates; every other field keeps its stored value.
        ''' </summary>
        <Route("AtualizarItemPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar item do planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function AtualizarItemPlanejamento(req As AtualizarItemPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal(req.Usuario)
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim planejamentoTotalInfo As New PlanTotalInfo

            Try
                Try
                    planejamentoTotalInfo = planejamentoTotal.ConsultarPlanTotalPorChave(req.Empresa, req.Obra, req.Item, "-1", req.Produto, req.Contrato).GetInfoData
                    planejamentoTotalInfo.Descr_plt = req.DescricaoItem

                    resultado = planejamentoTotal.ValidarAtualizacaoItemPlanejamento(planejamentoTotalInfo)

                    If resultado.Sucesso Then
                        resultado = planejamentoTotal.AtualizarPlanTotal(planejamentoTotalInfo)
                    End If

                Catch ex As Exception
                    Throw
                End Try

                Return ResponseHandler.OkResultadoExecusao(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists all planning-total rows of a work as ServicoPlanejamento objects; an empty result
        ''' yields an empty list rather than an error.
        ''' </summary>
        <Route("ConsultarServicoPlanejamentoPorObra")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar item do planejamento.", GetType(List(Of ServicoPlanejamento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarServicoPlanejamentoPorObra(req As ConsultarServicoPlanejamentoPorObra) As IHttpActionResult
            Dim planTotal = New GerPlanTotal
            Dim rsPlanTotal = New PlanTotal
            Dim listaServico = New List(Of ServicoPlanejamento)

            Try

                rsPlanTotal = planTotal.ConsultarPlanTotalPorObra(req.Empresa, req.Obra)

                If rsPlanTotal.RowCount > 0 Then
                    listaServico = Utilitarios.RecordToList(Of ServicoPlanejamento)(rsPlanTotal.DefaultView)
                End If

                Return Me.Ok(listaServico)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists the services of a work returned by ConsultarServicoPlanejadoDesintegrado, again
        ''' answering an empty list when none match.
        ''' </summary>
        <Route("ConsultarServicoPlanejadoDesintegrado")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Serviço planejado desintegrado.", GetType(List(Of ServicoPlanejamento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarServicoPlanejadoDesintegrado(req As ConsultarServicoPlanejadoDesintegrado) As IHttpActionResult
            Dim planejamentoTotal = New GerPlanTotal
            Dim servicoPlanejadoDesintegradoInfo = New PlanTotal
            Dim listaPlan = New List(Of ServicoPlanejamento)

            Try

                servicoPlanejadoDesintegradoInfo = planejamentoTotal.ConsultarServicoPlanejadoDesintegrado(req.Empresa, req.Obra)

                If servicoPlanejadoDesintegradoInfo.RowCount > 0 Then
                    listaPlan = Utilitarios.RecordToList(Of ServicoPlanejamento)(servicoPlanejadoDesintegradoInfo.DefaultView)
                End If

                Return Me.Ok(listaPlan)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the monthly planned quantity row of one service; req.Mes goes through
        ''' Date.Parse, so its format must suit the server culture.
        ''' </summary>
        <Route("ConsultarServicoPlanejamentoMes")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar serviço do planejamento.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarServicoPlanejamentoMes(req As ConsultarServicoPlanejamentoMes) As IHttpActionResult
            Dim classe As New GerPlanejamento

            Try
                Return RetornaDataTableJson(classe.ConsultarPlanServPorChave(req.Empresa, req.Obra, req.Contrato, req.Produto, req.Item, Date.Parse(req.Mes), req.Servico).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Sets a service's planned quantity for one month, acting as req.Usuario with the
        ''' ManutencaoSI origin. Failures are rethrown with the serialized request in the message,
        ''' as in AtualizarInsumosPlanejamento, instead of going through ResponseHandler.
        ''' </summary>
        <Route("AtualizarServicoPlanejamentoMes")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar serviço do planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function AtualizarServicoPlanejamentoMes(req As AtualizarServicoPlanejamentoMes) As IHttpActionResult
            Dim classeEfetivarPlanejamento As New EfetivarAprovacaoPlanejamento(req.Usuario, "R$", OrigemAlteracaoSI.ManutencaoSI)

            Try
                Return ResponseHandler.OkResultadoExecusao(classeEfetivarPlanejamento.AtualizarServicoPlanejamentoMes(req.Empresa, req.Obra, req.Produto, req.Contrato, req.Item, req.Servico, Date.Parse(req.Mes), req.Qtde))
            Catch ex As Exception
                Throw New Exception("Error. Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(req) + " --- " + ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Inserts a monthly quantity for a service; it takes the same request type as the update
        ''' above and builds EfetivarAprovacaoPlanejamento without an origin argument.
        ''' </summary>
        <Route("InserirServicoPlanejamentoMes")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir serviço do planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function InserirServicoPlanejamentoMes(req As AtualizarServicoPlanejamentoMes) As IHttpActionResult
            Dim classeEfetivarPlanejamento As New EfetivarAprovacaoPlanejamento(req.Usuario, "R$")

            Try
                Return ResponseHandler.OkResultadoExecusao(classeEfetivarPlanejamento.InserirServicoPlanejamentoMes(req.Empresa, req.Obra, req.Produto, req.Contrato, req.Item, req.Servico, Date.Parse(req.Mes), req.Qtde))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the structure rows of a service's planning total for the given sequence.
        ''' </summary>
        <Route("ConsultarEstruturaPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar estrutura do planejamento.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ConsultarEstruturaPlanejamento(req As ConsultarEstruturaPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal

            Try
                Return RetornaDataTableJson(planejamentoTotal.ConsultarEstruturaPlanTotalPorChave(req.Empresa, req.Obra, req.Item, req.Servico, req.Produto, req.Contrato, req.Sequencia).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Updates the quantity of one structure entry identified by the service key and sequence,
        ''' acting as req.Usuario.
        ''' </summary>
        <Route("AtualizarEstruturaPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar estrutura do planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function AtualizarEstruturaPlanejamento(req As AtualizarEstruturaPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal(req.Usuario)

            Try
                Return ResponseHandler.OkResultadoExecusao(planejamentoTotal.AtualizarEstruturaPlanTotal(req.Empresa, req.Obra, req.Produto, req.Contrato, req.Item, req.Servico, req.Sequencia, req.Qtde))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Adds a structure entry of a given type and item code; the raw return value is sent with
        ''' Ok rather than through OkResultadoExecusao.
        ''' </summary>
        <Route("InserirEstruturaPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir estrutura no planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function InserirEstruturaPlanejamento(req As InserirEstruturaPlanejamento) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal(req.Usuario)

            Try
                Return Me.Ok(planejamentoTotal.InserirEstruturaPlanTotal(req.Empresa, req.Obra, req.Produto, req.Contrato, req.Item, req.Servico, req.Sequencia, req.CodigoItem, req.Tipo, req.Qtde))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the planned disbursement of a work between two months. Every validation failure
        ''' is answered as a 200 response whose body is a message string, not a bad request, so
        ''' callers must tell a list from a text body. Checks run in order: company, work, format of
        ''' each month, initial not after final, then the range of each month.
        ''' </summary>
        <Route("ConsultarDesembolsoPlanejamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(PlanejamentoRetorno))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function ConsultarDesembolsoPlanejamento(req As ConsultarDesembolsoPlanejamento) As IHttpActionResult
            Dim rs As New ADODB.Recordset
            Dim planejamentoTotal As New GerDesembolso
            Dim classeGerEmpresas As New GerEmpresas
            Dim classeGerObras As New GerObras
            Dim rsObras As New Talledex.UAU.Repositorio.Obras
            Dim listaPlan As List(Of PlanejamentoRetorno)

            Try
                If classeGerEmpresas.ConsultarEmpresaChave(Short.Parse(req.Empresa)).RowCount = 0 Then
                    Return Me.Ok("A empresa " & CStr(req.Empresa) & " não existe.")
                End If

                If classeGerObras.ConsultarObras(Short.Parse(req.Empresa), req.Obra).RowCount = 0 Then
                    Return Me.Ok("A obra " & req.Obra & " não existe para a empresa " & CStr(req.Empresa) & ".")
                End If

                Dim strPeriodoInicial As String = MetodosGerais.ValidaTextoSomenteLetrasNumeros(req.MesInicial)
                Dim strPeriodoFinal As String = MetodosGerais.ValidaTextoSomenteLetrasNumeros(req.MesFinal)

                If Not IsNumeric(strPeriodoInicial) Or strPeriodoInicial.Length < 6 Or Mid(strPeriodoInicial, 1, 2) <= "00" Or Mid(strPeriodoInicial, 1, 2) >= "13" Or Mid(req.MesInicial, 3, 1) <> "/" Then
                    Return Me.Ok("O mês inicial deve ser do tipo numérico e estar no formato mm/yyyy.")
                End If

                If Not IsNumeric(strPeriodoFinal) Or strPeriodoFinal.Length < 6 Or Mid(strPeriodoFinal, 1, 2) <= "00" Or Mid(strPeriodoFinal, 1, 2) >= "13" Or Mid(req.MesFinal, 3, 1) <> "/" Then
                    Return Me.Ok("O mês final deve ser do tipo numérico e estar no formato mm/yyyy.")
                End If

                ' Both months are compared as the first day of each month parsed with pt-BR; equal
                ' months pass.
                If ConverterTextoEmData("01/" & req.MesInicial, "pt-BR") > ConverterTextoEmData("01/" & req.MesFinal, "pt-BR") Then
                    Return Me.Ok("O período inicial deve ser menor ou igual ao período final.")
                End If

                If Not MetodosGerais.ValidaIntervaloDatetime(ConverterTextoEmData("01/" & req.MesInicial, "pt-BR")) Then
                    Return Me.Ok("O período válido para o mês inicial deve estar entre 01/1753 e 12/9999.")
                End If

                If Not MetodosGerais.ValidaIntervaloDatetime(ConverterTextoEmData("01/" & req.MesFinal, "pt-BR")) Then
                    Return Me.Ok("O período válido para o mês final deve estar entre 01/1753 e 12/9999.")
                End If

                ' An empty recordset is answered with a message string; otherwise the rows are
                ' copied into PlanejamentoRetorno objects.
                rs = planejamentoTotal.ConsultarPlanejamento(req.Empresa, req.Obra, req.MesInicial, req.MesFinal)

                If rs.EOF Then
                    Return Me.Ok("Não foram encontrados valores para o período informado.")
                End If

                listaPlan = Utilitarios.RecordToList(Of PlanejamentoRetorno)(rs)

                Return Me.Ok(listaPlan)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Exports the items of the planning of a contract and product as ItensPlan objects.
        ''' </summary>
        <Route("ExportarPlanejamentoProduto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exportar itens de um planejamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Function ExportarPlanejamentoProduto(req As ExportarPlanejamentoProduto) As IHttpActionResult
            Dim planejamentoTotal As New GerPlanTotal

            Try
                Return Me.Ok(Utilitarios.RecordToList(Of ItensPlan)(planejamentoTotal.ConsultarItensPlanejamento(req.Empresa, req.Obra, req.Contrato, req.Produto)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile listing of approval processes for a user over the given companies and works. The
        ''' last argument is true exactly when tipoConsultaAprovacao is 2. Each record is copied
        ''' field by field with explicit conversions, so a DBNull in a numeric or date column
        ''' converted with Convert throws and becomes a server error.
        ''' </summary>
        <Route("RetornarAprovacaoPlPorUsuario")>
        Function RetornarAprovacaoPlPorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As IHttpActionResult
            Try
                Dim rsTipoProcessoPlanejamento As UAUrecordset = New UAUrecordset
                Dim classeGerAprovacao As New GerAprovacao
                Dim classeGerLogUsoSistema As New GerLogUsoSistema

                Dim listaSolicitacaoPlanejamento As New List(Of GerAprovacaoPlanejamento.ClsSolicitacaoAprovacaoPlanejamento)
                rsTipoProcessoPlanejamento = classeGerAprovacao.ConsultarTipoProcessoPlanejamento(request.usuario, request.empresasObras,
                                                                                                                                        request.tipoConsultaAprovacao, request.departamento,
                                                                                                                                        request.cargo, request.tipoConsultaAprovacao = 2)

                ' Nothing or an empty recordset leaves the list empty; MoveFirst makes the walk
                ' start at the first record.
                If rsTipoProcessoPlanejamento IsNot Nothing Then
                    If rsTipoProcessoPlanejamento.RecordCount > 0 Then
                        rsTipoProcessoPlanejamento.MoveFirst()

                        Do While Not rsTipoProcessoPlanejamento.EOF
                            Dim obj As New GerAprovacaoPlanejamento.ClsSolicitacaoAprovacaoPlanejamento

                            obj.Num_Sap = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("Num_Sap").Value)
                            obj.Empresa_sap = Convert.ToInt16(rsTipoProcessoPlanejamento.Fields("Empresa_sap").Value)
                            obj.Obra_sap = rsTipoProcessoPlanejamento.Fields("Obra_sap").Value.ToString
                            obj.Desc_emp = rsTipoProcessoPlanejamento.Fields("Desc_emp").Value.ToString
                            obj.DescObra_sap = rsTipoProcessoPlanejamento.Fields("DescObra_sap").Value.ToString
                            obj.Origem_sap = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("Origem_sap").Value)
                            obj.UsrCad_sap = rsTipoProcessoPlanejamento.Fields("UsrCad_sap").Value.ToString
                            obj.DataCad_sap = Convert.ToDateTime(rsTipoProcessoPlanejamento.Fields("DataCad_sap").Value)
                            obj.ValorImpactoCustoObra_sap = Convert.ToDouble(rsTipoProcessoPlanejamento.Fields("ValorImpactoCustoObra_sap").Value)
                            obj.Descricao_sap = rsTipoProcessoPlanejamento.Fields("Descricao_sap").Value.ToString
                            obj.StatusAprovacao_sap = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("StatusAprovacao_sap").Value)
                            obj.Justificativa_sap = rsTipoProcessoPlanejamento.Fields("Justificativa_sap").Value.ToString
                            obj.DataAprovacao_sap = rsTipoProcessoPlanejamento.Fields("DataAprovacao_sap").Value.ToString
                            obj.PosicaoDoAprovador = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("PosicaoDoAprovador").Value)
                            obj.DiasAprovacao = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("DiasAprovacao").Value)
                            obj.DiasTotais = Convert.ToInt32(rsTipoProcessoPlanejamento.Fields("DiasTotais").Value)
                            listaSolicitacaoPlanejamento.Add(obj)
                            rsTipoProcessoPlanejamento.MoveNext()
                        Loop
                    End If
                End If

                ' numero_dias 0 means no filter; otherwise only requests with DiasTotais at least
                ' that value remain, so 5 keeps 5 and 7 but drops 3. Usage is logged after
                ' filtering, and only when nothing above threw.
                If request.numero_dias <> 0 Then
                    listaSolicitacaoPlanejamento = listaSolicitacaoPlanejamento.Where(Function(x) x.DiasTotais >= request.numero_dias).ToList()
                End If
                classeGerLogUsoSistema.InserirLogUsoMobile(request.usuario, "RetornarAprovacaoPlPorUsuario", "Lista de planejamentos de aprovação")
                Return Me.Ok(listaSolicitacaoPlanejamento)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile version of the pending listing, narrowed by the companies and works sent; two
        ''' zero arguments are passed between the position and that list. Usage is logged before
        ''' returning.
        ''' </summary>
        <Route("RetornarAprovacaoPlPendentePorUsuario")>
        Function RetornarAprovacaoPlPendentePorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As IHttpActionResult

            Try
                Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
                Dim classeGerLogUsoSistema As New GerLogUsoSistema

                Dim listaSolicitacaoPlanejamento As New List(Of Models.Planejamento.SolicitacaoAprovacaoPlanejamento)

                listaSolicitacaoPlanejamento = classeGerAprovacaoPlanejamento _
                    .BuscarSolicitacaoPendenteAprovacaoUsuario(request.usuario, request.departamento, request.cargo,
                                                               0, 0,
                                                               request.empresasObras) _
                    .AsEnumerable _
                    .Select(Function(obj)
                                Return New Models.Planejamento.SolicitacaoAprovacaoPlanejamento() With {
                                    .Num_Sap = obj.Num_Sap,
                                    .Empresa_sap = obj.Empresa_sap,
                                    .Obra_sap = obj.Obra_sap,
                                    .DescObra_sap = obj.DescObra_sap,
                                    .Desc_emp = obj.Desc_emp,
                                    .Origem_sap = GetDescricaoOrigem(obj.Origem_sap),
                                    .UsrCad_sap = obj.UsrCad_sap,
                                    .DataCad_sap = CStr(obj.DataCad_sap),
                                    .ValorImpactoCustoObra_sap = obj.ValorImpactoCustoObra_sap,
                                    .Descricao_sap = obj.Descricao_sap,
                                    .StatusAprovacao_sap = obj.StatusAprovacao_sap,
                                    .Justificativa_sap = obj.Justificativa_sap
                                }
                            End Function).ToList()

                classeGerLogUsoSistema.InserirLogUsoMobile(request.usuario, "RetornarAprovacaoPlPendentePorUsuario", "Lista de planejamentos pendentes de aprovação")
                Return Me.Ok(listaSolicitacaoPlanejamento)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Declared without a return type, so it returns Object holding the count; errors are
        ''' rethrown instead of wrapped by ResponseHandler.
        ''' </summary>
        <Route("ContarSolicitacoesPendentesPorUsuario")>
        Public Function ContarSolicitacoesPendentesPorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest)
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return classeGerAprovacaoPlanejamento _
                    .BuscarSolicitacaoPendenteAprovacaoUsuario(request.usuario, request.departamento, request.cargo) _
                    .Count()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Mobile route for the same service-item listing as ConsultarSolicitacaoServicoPL.
        ''' </summary>
        <Route("RetornarSolicitacaoServicoPlanejamento")>
        Function RetornarSolicitacaoServicoPlanejamento(request As ConsultarSolicitacaoPLRequest) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return Me.Ok(Utilitarios.RecordToList(Of ServicoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesServicoPorChave(request.numSolicitacao).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile route for the same input-item listing as ConsultarSolicitacaoInsumoPL.
        ''' </summary>
        <Route("RetornarSolicitacaoInsumoPlanejamento")>
        Function RetornarSolicitacaoInsumoPlanejamento(request As ConsultarSolicitacaoPLRequest) As IHttpActionResult
            Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

            Try
                Return Me.Ok(Utilitarios.RecordToList(Of InsumoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesInsumoPorChave(request.numSolicitacao).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile approval of one request, the same call as AprovarSolicitacaoPlanejamento; unlike
        ''' the batch mobile routes it writes no usage log.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoMobile")>
        Function AprovarSolicitacaoPlanejamentoMobile(request As SolicitacaoPlanejamento) As IHttpActionResult
            Try
                Dim classeEfetivarSolicitacao = New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
                Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

                Return ResponseHandler.OkResultadoExecusao(classeEfetivarSolicitacao.AprovarSolicitacao(request.NumSolicitacao, request.Departamento, request.Cargo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Batch approval for mobile; the usage log is written after the approval returns, whether
        ''' it succeeded or not, and the raw ResultadoExecucao is returned with Ok.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoEmLoteMobile")>
        Function AprovarSolicitacaoPlanejamentoEmLoteMobile(request As SolicitacaoPlanejamento) As IHttpActionResult
            Dim classeEfetivarSolicitacao As New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
            Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
            Try

                resultado = classeEfetivarSolicitacao.AprovarSolicitacaoEmLote(request.NumSolicitacoes, request.Departamento, request.Cargo, Nothing)
                Dim classeGerLogUsoSistema As New GerLogUsoSistema
                classeGerLogUsoSistema.InserirLogUsoMobile(UCase(UsuarioAutenticado()), "AprovarSolicitacaoPlanejamentoEmLoteMobile", "Aprovar solicitação de planejamento")
                Return Me.Ok(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same key building as AprovarSolicitacaoPlanejamentoServicosEmLote, but the result is
        ''' copied into a ResultadoExecucaoResponse with lowercase sucesso and mensagem before
        ''' logging and returning.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoServicosEmLoteMobile")>
        Function AprovarSolicitacaoPlanejamentoServicosEmLoteMobile(request As SolicitacaoPlanejamentoServico) As IHttpActionResult
            Try
                Dim classeEfetivarSolicitacao = New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
                Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
                Dim chave = New StringBuilder


                Dim listaChaves As New List(Of String)

                For Each service In request.ChavesServico
                    chave.Append(String.Concat(service.empresa, "|", service.obra, "|", service.produto, "|", service.contrato, "|", service.item, "|", service.servico, "|", service.data))
                    listaChaves.Add(chave.ToString())
                    chave = New StringBuilder
                Next

                resultado = classeEfetivarSolicitacao.AprovarSolicitacaoServicosEmLote(request.NumSolicitacao, listaChaves, request.Departamento, request.Cargo)

                Dim resultadoAPI = New ResultadoExecucaoResponse
                resultadoAPI.sucesso = resultado.Sucesso
                resultadoAPI.mensagem = resultado.Mensagem

                Dim classeGerLogUsoSistema As New GerLogUsoSistema
                classeGerLogUsoSistema.InserirLogUsoMobile(UCase(UsuarioAutenticado()), "AprovarSolicitacaoPlanejamentoServicosEmLoteMobile", "Aprovar solicitação de planejamento - serviços")
                Return Me.Ok(resultadoAPI)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Input approval by item ids for mobile, returned in the same ResultadoExecucaoResponse
        ''' shape and logged after the approval call.
        ''' </summary>
        <Route("AprovarSolicitacaoPlanejamentoInsumosEmLoteMobile")>
        Function AprovarSolicitacaoPlanejamentoInsumosEmLoteMobile(request As SolicitacaoPlanejamento) As IHttpActionResult
            Try
                Dim classeEfetivarSolicitacao = New EfetivarAprovacaoPlanejamento(UCase(UsuarioAutenticado()), "R$")
                Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao
                resultado = classeEfetivarSolicitacao.AprovarSolicitacaoInsumosEmLote(request.IdsItensSolicitacao, request.Departamento, request.Cargo)
                Dim resultadoAPI = New ResultadoExecucaoResponse
                resultadoAPI.sucesso = resultado.Sucesso
                resultadoAPI.mensagem = resultado.Mensagem
                Dim classeGerLogUsoSistema As New GerLogUsoSistema
                classeGerLogUsoSistema.InserirLogUsoMobile(UCase(UsuarioAutenticado()), "AprovarSolicitacaoPlanejamentoInsumosEmLoteMobile", "Aprovar solicitação de planejamento - insumos")
                Return Me.Ok(resultadoAPI)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile refusal of one request, the same call as the other single refusal routes, without
        ''' a usage log.
        ''' </summary>
        <Route("RecusarSolicitacaoPlanejamentoMobile")>
        Function RecusarSolicitacaoPlanejamentoMobile(request As SolicitacaoPlanejamento) As IHttpActionResult
            Try
                Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
                Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

                Return ResponseHandler.OkResultadoExecusao(classeGerAprovacaoPlanejamento.RecusarSolicitacaoPlanejamentoGeral(request.NumSolicitacao, UCase(UsuarioAutenticado())))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile batch refusal; it logs usage after the refusal call and returns the raw result
        ''' with Ok.
        ''' </summary>
        <Route("RecusarSolicitacaoPlanejamentoEmLoteMobile")>
        Function RecusarSolicitacaoPlanejamentoGeralEmLoteMobile(request As SolicitacaoPlanejamento) As IHttpActionResult
            Try
                Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento
                Dim resultado = New Talledex.UAU.Comp.ResultadoExecucao

                resultado = classeGerAprovacaoPlanejamento.RecusarSolicitacaoPlanejamentoGeralEmLote(request.NumSolicitacoes, UCase(UsuarioAutenticado()))
                Dim classeGerLogUsoSistema As New GerLogUsoSistema
                classeGerLogUsoSistema.InserirLogUsoMobile(UCase(UsuarioAutenticado()), "RecusarSolicitacaoPlanejamentoEmLoteMobile", "Recusar solicitação de planejamento")
                Return Me.Ok(resultado)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Combines the service and input items of one request into one DetalhesPlanejamento,
        ''' querying each list separately; either query failing fails the whole response.
        ''' </summary>
        <Route("RetornarDetalhesPlanejamento")>
        Function RetornarDetalhesPlanejamento(request As ConsultarSolicitacaoPLRequest) As IHttpActionResult
            Try
                Dim classeGerAprovacaoPlanejamento As New GerAprovacaoPlanejamento

                Dim servicos As New List(Of ServicoSolicitadoAprovacaoPlanejamento)
                servicos = Utilitarios.RecordToList(Of ServicoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesServicoPorChave(request.numSolicitacao).DefaultView)

                Dim insumos As New List(Of InsumoSolicitadoAprovacaoPlanejamento)
                insumos = Utilitarios.RecordToList(Of InsumoSolicitadoAprovacaoPlanejamento) _
                    (classeGerAprovacaoPlanejamento.ConsultarSolicitacoesInsumoPorChave(request.numSolicitacao).DefaultView)

                Dim detalhes As New DetalhesPlanejamento
                detalhes.Insumos = insumos
                detalhes.Servicos = servicos

                Return Me.Ok(detalhes)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Delegates to PlanejamentoIntegration for the inputs planned in a work for the reference
        ''' month.
        ''' </summary>
        <Route("ConsultarInsumosPlanejadosPorObraMesPl")>
        Function ConsultarInsumosPlanejadosPorObraMesPl(params As ConsultarInsumoMesPLRequest) As IHttpActionResult

            Try
                Dim serviceIntegration As New PlanejamentoIntegration
                Dim list As List(Of InsumoMesDTO)

                list = serviceIntegration.ConsultarInsumosPlanejadosPorObraMesPl(params.Empresa, params.Obra, params.MesReferencia)

                Return Me.Ok(list)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the planning months of a work as a list of dates.
        ''' </summary>
        <Route("ConsultarMesPlPorObra")>
        Function ConsultarMesPlPorObra(params As ConsultarMesPLObraRequest) As IHttpActionResult

            Try
                Dim serviceIntegration As New PlanejamentoIntegration
                Dim list As List(Of DateTime)

                list = serviceIntegration.ConsultarMesPlPorObra(params.empresa, params.obra)

                Return Me.Ok(list)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Paged search over planned inputs. The page count is the TotalPage value on the first
        ''' returned row divided by PageSize and rounded up: 45 with a page size of 20 gives 2.25,
        ''' then 3 pages. An empty page reports 1. If rows come back with a PageSize of 0, the
        ''' quotient is not finite and its conversion to Integer throws, ending in the server-error
        ''' response.
        ''' </summary>
        <Route("ConsultarInsumosPlanejados")>
        Function ConsultarInsumosPlanejados(params As ConsultarInsumoPLRequest) As IHttpActionResult

            Try
                Dim serviceIntegration As New PlanejamentoIntegration
                Dim list As List(Of InsumoMesDTO)

                list = serviceIntegration.ConsultarInsumosPlanejados(params.Empresa, params.Obra, params.MesReferencia,
                                                                     params.SearchText, params.Page, params.PageSize)

                Dim totalPage As Integer = 1
                If (list.Count > 0) Then
                    totalPage = Math.Ceiling(list.First.TotalPage / CDbl(params.PageSize))
                End If

                ' The response is an anonymous object with Page, totalPage and lista; the middle
                ' name comes from the local variable, so it is serialized as totalPage.
                Return Me.Ok(New With {
                    Key .Page = params.Page,
                    Key totalPage,
                    Key .lista = list
                })

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Maps each posted item to InfoSiPendente field by field and asks SiPendenteValidacao to
        ''' create a planning change request for the user with the justification key; SeConfirmacao
        ''' is passed through unchanged and the service's return value is sent as is.
        ''' </summary>
        <Route("GerarSolicitacaoAlteracaoPlanejamento")>
        Function GerarSolicitacaoAlteracaoPlanejamento(params As AlteracaoPlanejamentoRequest) As IHttpActionResult

            Try
                Dim infoSiPendenteService As New SiPendenteValidacao

                Dim sis = params.Items.Select(Function(si) New InfoSiPendente() With {
                                                  .Contrato = si.Contrato,
                                                  .Empresa = si.Empresa,
                                                  .Insumo = si.Insumo,
                                                  .Item = si.Item,
                                                  .Mes = si.Mes,
                                                  .Obra = si.Obra,
                                                  .Produto = si.Produto,
                                                  .Servico = si.Servico,
                                                  .Valor = si.Valor
                                              }).ToList

                Return Me.Ok(infoSiPendenteService.GerarSolicitacaoAlteracaoPlanejamento(sis, params.Usuario, params.ChaveJustificativa, params.SeConfirmacao))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class

End Namespace
