' Exposes HTTP endpoints that read and write LancRendimentoLojista entries and related lookups,
' delegating all data work to GerShopping, or to GerVenda for the parcel import. Read actions
' serialize the returned entity's DefaultView as a named JSON dataset table, which clients locate
' by that table name. The write actions overwrite the user fields in the request with the
' authenticated login before calling the manager. Each action creates its own manager instance, so
' no state is shared between requests. Every action sends unexpected exceptions to
' ResponseHandler.ServerError.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUApi.Models.Shopping
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda

Namespace Shopping
    ''' <summary>
    ''' The version segment is a route constraint filled by the API versioning setup, and each Route
    ''' attribute below is appended to this prefix.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Shopping")>
    Public Class ShoppingController
        Inherits System.Web.Http.ApiController

#Region "Post"
        <Route("GravarStatusLancRendimentoLojista")>
        Public Function GravarStatusLancRendimentoLojista(ByVal request As GravarStatusLancRendimentoLojistaRequest) As System.Web.Http.IHttpActionResult
            Try
                Dim oGerShopping As New GerShopping
                ' Used only as a source of ColumnNamesCOM names for SetColumnNull; it holds no
                ' rows.
                Dim oCollLancRendimentoLojista As New LancRendimentoLojista

                Dim oLancRendimentoLojista As LancRendimentoLojistaInfo
                Dim oResultadoGravacao As New ResultadoExecucao
                ' The user and its type are the signed-in user's (a person's portal login is longer than eight characters).
                request.s_usuario = AutenticadorHandler.UsuarioAutenticado()
                ' For example, a five-character login gives type 0 and a twelve-character login
                ' gives type 1. The type picks the origin passed on each save below.
                request.tipo_usuario = If(request.s_usuario.Length <= 8, 0, 1)
                ' DataTableCollection returns Nothing for an unknown table name, so a payload
                ' without this exact table fails with a NullReferenceException and ends in
                ' ServerError.
                For Each dr As System.Data.DataRow In request.ds_rendimentos.Tables("LancRendimentoLojista").Rows
                    oLancRendimentoLojista = New LancRendimentoLojistaInfo

                    ' The key and audit columns are cast without a DBNull check, so a null in any
                    ' of them throws InvalidCastException and aborts the whole request.
                    oLancRendimentoLojista.Status_lrj = CType(dr("Status_lrj"), Byte)
                    oLancRendimentoLojista.Empresa_lrj = CType(dr("Empresa_lrj"), Int16)
                    oLancRendimentoLojista.Obra_lrj = CType(dr("Obra_lrj"), String)
                    oLancRendimentoLojista.NumVend_lrj = CType(dr("NumVend_lrj"), Integer)
                    oLancRendimentoLojista.DataLanc_lrj = CType(dr("DataLanc_lrj"), Date)
                    ' The nullable columns are marked null on the info object instead of being
                    ' assigned, so the manager can tell "no value" apart from zero.
                    If (Not IsDBNull(dr("ValLojista_lrj"))) Then
                        oLancRendimentoLojista.ValLojista_lrj = CType(dr("ValLojista_lrj"), Double)
                    Else
                        oLancRendimentoLojista.SetColumnNull(oCollLancRendimentoLojista.ColumnNamesCOM.ValLojista_lrj)
                    End If
                    If (Not IsDBNull(dr("ValAferido_lrj"))) Then
                        oLancRendimentoLojista.ValAferido_lrj = CType(dr("ValAferido_lrj"), Double)
                    Else
                        oLancRendimentoLojista.SetColumnNull(oCollLancRendimentoLojista.ColumnNamesCOM.ValAferido_lrj)
                    End If
                    oLancRendimentoLojista.DataCad_lrj = CType(dr("DataCad_lrj"), Date)
                    oLancRendimentoLojista.UsrCad_lrj = CType(dr("UsrCad_lrj"), String)
                    If (Not IsDBNull(dr("UsrAprov_lrj"))) Then
                        oLancRendimentoLojista.UsrAprov_lrj = CType(dr("UsrAprov_lrj"), String)
                    Else
                        oLancRendimentoLojista.SetColumnNull(oCollLancRendimentoLojista.ColumnNamesCOM.UsrAprov_lrj)
                    End If
                    If (Not IsDBNull(dr("DataAprov_lrj"))) Then
                        oLancRendimentoLojista.DataAprov_lrj = CType(dr("DataAprov_lrj"), Date)
                    Else
                        oLancRendimentoLojista.SetColumnNull(oCollLancRendimentoLojista.ColumnNamesCOM.DataAprov_lrj)
                    End If
                    If (Not IsDBNull(dr("ObsAbono_lrj"))) Then
                        oLancRendimentoLojista.ObsAbono_lrj = CType(dr("ObsAbono_lrj"), String)
                    Else
                        oLancRendimentoLojista.SetColumnNull(oCollLancRendimentoLojista.ColumnNamesCOM.ObsAbono_lrj)
                    End If

                    ' The login is passed both as the acting user and as the last argument, and
                    ' the origin is Geral for type 0 and Lojista for type 1.
                    oResultadoGravacao = oGerShopping.GravarLancRendimentoLojista(oLancRendimentoLojista,
IIf(request.tipo_usuario = 0, EnumUsuarioOrigem.Geral, EnumUsuarioOrigem.Lojista),
request.s_usuario, request.tipo_usuario, request.s_usuario)
                    ' Leaving the loop keeps the failed result in oResultadoGravacao, which the
                    ' check below relies on.
                    If (oResultadoGravacao.Sucesso = False) Then
                        Exit For
                    End If
                Next
                If (oResultadoGravacao.Sucesso = False) Then
                    Return Ok(oResultadoGravacao.Mensagem)
                End If
                Return Ok(String.Empty)
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
#End Region

        Private Function ValidarUsuario() As ResultadoExecucao
            ' Returns a result that fails with a message when the authenticator reports an empty
            ' login, and otherwise returns the default ResultadoExecucao untouched.
            Dim oResultadoValidacao = New ResultadoExecucao
            If AutenticadorHandler.UsuarioAutenticado() = "" Then
                oResultadoValidacao.AddMensagem("Usuário não autenticado. É necessário autenticar com o usuário para executar essa operação.")
                oResultadoValidacao.Sucesso = False
            End If
            Return oResultadoValidacao
        End Function

#Region "Get"
        <Route("BuscaProdutos")>
        Public Function BuscaProdutos(ByVal request As BuscaProdutosRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Dim oProduto As BusinessEntity
            Dim oCollUnidadePer As New UnidadePer
            Try
                oProduto = oGerShopping.RetornaProdutosLojistas(request.usuario, request.tipo_usuario, request.codigo_pessoa)


                ' RetornaDataSet places the view in a table named "Produtos", which is the name
                ' clients read the rows under.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oProduto.DefaultView, "Produtos"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("BuscaVendasLojista")>
        Public Function BuscaVendasLojista(ByVal request As BuscaVendasLojistaRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Try
                ' Only the month and year of the date are used: a March date gives "03" and its
                ' four-digit year, and the day is ignored.
                Dim str_mes = request.data.ToString("MM")
                Dim str_ano = request.data.ToString("yyyy")
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oGerShopping.BuscarLancRendimentosLojista("", "", str_mes, str_ano, request.filtra_pessoa, request.codigo_pessoa, request.tipo_usuario, request.filtra_usuario, request.usuario, request.codigo_produto, request.contrato_ativo, True), "VendasLojistas"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("BuscaRendimentosLojista")>
        Public Function BuscaRendimentosLojista(ByVal request As BuscaRendimentosLojistaRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Dim oColl As BusinessEntity
            Try
                ' The start is built as the text "01/MM/yyyy", the first day of the requested
                ' month.
                Dim ini = "01/" & request.data.ToString("MM/yyyy")
                ' The end is the first day of the next month minus one day, which is the month's
                ' last day: 29 for a February in a leap year and 31 for a December, because
                ' DateAdd rolls the month into the next year. Assigning the Date to a String
                ' converts it with the current culture.
                Dim fim As String = DateAdd("d", -1, DateAdd("m", 1, DateSerial(Year(request.data), Month(request.data), 1)))

                oColl = oGerShopping.ConsultarLancRendimentoLojista(request.empresa, request.obra, request.numero_venda, ini, fim)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oColl.DefaultView, "LancRendimentoLojista"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("BuscaSituacaoVendasLojistas")>
        Public Function BuscaSituacaoVendasLojistas(ByVal request As BuscaSituacaoVendasLojistasRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Try
                ' The manager's result is returned as is through Ok, not wrapped in a dataset like
                ' the other reads.
                Return Ok(oGerShopping.RetornaSituacaoLancamentos(request.empresa, request.obra, request.venda, request.mes))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("ConsultarLocalizacao")>
        Public Function ConsultarLocalizacao(ByVal request As ConsultarLocalizacaoRequest) As System.Web.Http.IHttpActionResult
            Try
                ' Rows are exposed under the table name "FatorLocalizacao".
                Dim oColl As BusinessEntity = New GerShopping().ConsultarLocalizacao(request.empresa)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oColl.DefaultView, "FatorLocalizacao"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("ConsultarAtividades")>
        Public Function ConsultarAtividades() As System.Web.Http.IHttpActionResult
            Try
                Dim oColl As BusinessEntity = New GerShopping().ConsultarAtividades()
                ' Takes no input, and its rows are exposed under the table name "Atividade".
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oColl.DefaultView, "Atividade"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("ConsultarRendimentoLojista")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarRendimentoLojista(ByVal request As ConsultarRendimentoLojistaRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Try
                Dim oColl As BusinessEntity
                oColl = oGerShopping.ConsultarLancRendimentoLojista(request.cod_empresa, request.cod_obra, request.num_venda, request.ini_lancamento, request.fim_lancamento)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oColl.DefaultView, "LancRendimentoLojista"))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
#End Region
#Region "Post"
        <Route("GravaRendimentos")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravaRendimentos(ByVal request As GravaRendimentosRequest) As System.Web.Http.IHttpActionResult
            Dim oGerShopping As New GerShopping
            Dim oLancRendimentoLojista As New LancRendimentoLojistaInfo
            Dim oCollLancRendimentoLojista As New LancRendimentoLojista
            Dim oResultadoGravacao As ResultadoExecucao
            Try
                ' The user and its type are the signed-in user's (a person's portal login is longer than eight characters).
                request.usuario = AutenticadorHandler.UsuarioAutenticado()
                request.tipo_usuario = If(request.usuario.Length <= 8, 0, 1)
                ' Start and end are both the requested day, so the lookup only finds that day's
                ' entry, and GetInfoData loads it for an update.
                oCollLancRendimentoLojista = oGerShopping.ConsultarLancRendimentoLojista(request.empresa, request.obra, request.venda, request.dia, request.dia)
                If (Not oCollLancRendimentoLojista.DefaultView.EOF) Then
                    oLancRendimentoLojista = oCollLancRendimentoLojista.GetInfoData()
                    If request.lojista Then
                        ' On an existing entry only the chosen column changes, and the other
                        ' column keeps its stored value.
                        oLancRendimentoLojista.ValLojista_lrj = request.valor_lancamento
                    Else
                        oLancRendimentoLojista.ValAferido_lrj = request.valor_lancamento
                    End If
                Else
                    If request.lojista Then
                        oLancRendimentoLojista.ValLojista_lrj = request.valor_lancamento
                        ' A new entry nulls the column that was not supplied, so the next call
                        ' with the opposite flag fills it instead of a zero.
                        oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.ValAferido_lrj)
                    Else
                        oLancRendimentoLojista.ValAferido_lrj = request.valor_lancamento
                        oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.ValLojista_lrj)
                    End If
                    oLancRendimentoLojista.Empresa_lrj = request.empresa
                    oLancRendimentoLojista.Obra_lrj = request.obra
                    oLancRendimentoLojista.NumVend_lrj = request.venda
                    oLancRendimentoLojista.DataLanc_lrj = request.dia
                    oLancRendimentoLojista.DataCad_lrj = Now()
                    ' Type 0 logins are recorded as themselves and longer logins as "ROOT". The
                    ' same rule is used for the acting user on every save below.
                    oLancRendimentoLojista.UsrCad_lrj = IIf(request.tipo_usuario = 0, request.usuario, "ROOT")
                End If
                ' Both branches reset the status to Correto and clear the approval user, date and
                ' note, so resaving a value also drops any earlier approval.
                oLancRendimentoLojista.Status_lrj = Talledex.UAU.Repositorio.DomLancRendimento.Correto
                oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.UsrAprov_lrj)
                oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.DataAprov_lrj)
                oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.ObsAbono_lrj)
                ' The origin is Lojista when the value came from the lojista flag, otherwise
                ' Auditor. A rejected save returns BadRequest before any month filling is
                ' attempted.
                oResultadoGravacao = oGerShopping.GravarLancRendimentoLojista(oLancRendimentoLojista, IIf(request.lojista, GerShopping.EnumUsuarioOrigem.Lojista, GerShopping.EnumUsuarioOrigem.Auditor), IIf(request.tipo_usuario = 0, request.usuario, "ROOT"), request.tipo_usuario, request.usuario)
                If (oResultadoGravacao.Sucesso = False) Then
                    Return ResponseHandler.BadRequest(oResultadoGravacao.Mensagem, "Não foi possível realizar sua requisição.")
                End If
                'Gravar o restante dos dias deste mês (caso seja o último dia) zerados
                If Format(request.dia, "dd") = Date.DaysInMonth(Format(request.dia, "yyyy"), Format(request.dia, "MM")) Then
                    ' d1 and d2 are the first and last day of the month, rebuilt from "dd/MM/yyyy"
                    ' text through CDate, which parses with the current culture. For day 30 of a
                    ' 30-day month the loop walks days 1 through 30, including the day just saved,
                    ' which is skipped because it now exists.
                    Dim d1 = CDate("01/" & Format(request.dia, "MM/yyyy"))
                    Dim d2 = CDate(Date.DaysInMonth(Format(request.dia, "yyyy"), Format(request.dia, "MM")) & "/" & Format(request.dia, "MM/yyyy"))
                    While d1 <= d2
                        ' Each day is looked up on its own, so only days with no entry at all get
                        ' a zero row, and existing entries are never touched.
                        oCollLancRendimentoLojista = oGerShopping.ConsultarLancRendimentoLojista(request.empresa, request.obra, request.venda, d1, d1)
                        If oCollLancRendimentoLojista.DefaultView.EOF Then
                            ' Reuses the info object from the main save, so every field that the
                            ' insert needs is set again here before saving.
                            oLancRendimentoLojista.ValLojista_lrj = 0
                            oLancRendimentoLojista.ValAferido_lrj = 0
                            oLancRendimentoLojista.Empresa_lrj = request.empresa
                            oLancRendimentoLojista.Obra_lrj = request.obra
                            oLancRendimentoLojista.NumVend_lrj = request.venda
                            oLancRendimentoLojista.DataLanc_lrj = d1
                            oLancRendimentoLojista.DataCad_lrj = Now()
                            oLancRendimentoLojista.UsrCad_lrj = IIf(request.tipo_usuario = 0, request.usuario, "ROOT")
                            oLancRendimentoLojista.Status_lrj = Talledex.UAU.Repositorio.DomLancRendimento.Correto
                            oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.UsrAprov_lrj)
                            oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.DataAprov_lrj)
                            oLancRendimentoLojista.SetColumnNull(oLancRendimentoLojista.ColumnNames.ObsAbono_lrj)
                            ' Filler rows are saved with the Cadastro origin rather than Lojista
                            ' or Auditor.
                            oResultadoGravacao = oGerShopping.GravarLancRendimentoLojista(oLancRendimentoLojista, GerShopping.EnumUsuarioOrigem.Cadastro, IIf(request.tipo_usuario = 0, request.usuario, "ROOT"), request.tipo_usuario, request.usuario)
                            If (oResultadoGravacao.Sucesso = False) Then
                                ' Stops at the first rejected filler day. Days already filled in
                                ' this loop stay saved.
                                Return ResponseHandler.BadRequest(oResultadoGravacao.Mensagem, "Não foi possível realizar sua requisição.")
                            End If
                        End If
                        ' The loop ends once d1 passes d2, after exactly one pass for each day of
                        ' the month.
                        d1 = d1.AddDays(1)
                    End While
                End If
                Return Ok()
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        <Route("ImportacaoDeParcelas")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ImportacaoDeParcelas(ByVal request As ImportacaoDeParcelasShoppingRequest) As System.Web.Http.IHttpActionResult
            Dim oGerVendas As Talledex.UAU.Vendas.Gerenciadores.GerVenda = New Talledex.UAU.Vendas.Gerenciadores.GerVenda()
            Dim lstBugsImportacao As List(Of String)

            Dim MsgErroPadrao As String = "Falha na Importação de Parcelas! Favor corrigir as inconsistências e tentar importar novamente!"
            ' The login is upper-cased before it is handed to the import.
            Dim usuarioAutenticado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
            Try
                If (Not IsNothing(request) AndAlso Not IsNothing(request.Parcelas)) Then
                    Dim listaDeParcelas As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
                    listaDeParcelas = PreencherListaDeParcelasDaVenda(request.Parcelas)
                    lstBugsImportacao = oGerVendas.ImportarParcelasVendas(Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoImportacaoParcela.Shopping, listaDeParcelas, usuarioAutenticado, "API")
                    ' Any error strings make the response a BadRequest whose detail lists one
                    ' error per line, and the generic MsgErroPadrao goes with it.
                    If (lstBugsImportacao.Count > 0) Then
                        Return ResponseHandler.BadRequest(String.Join(Environment.NewLine, lstBugsImportacao), MsgErroPadrao)
                    Else
                        Return Ok("Parcelas importadas com sucesso!")
                    End If
                Else
                    Return ResponseHandler.BadRequest("Não foi informada a lista de Parcelas para importação.", MsgErroPadrao)
                End If
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function
        ''' <summary>
        ''' Works in two passes: first it collects the distinct company/obra/number keys in order of
        ''' first appearance, then for each key it translates the matching parcels, in input order,
        ''' into one Venda. Each key rescans the whole input, so the work grows with keys times
        ''' parcels. The catch rethrows unchanged, so errors reach the caller's ServerError handler.
        ''' </summary>
        Private Function PreencherListaDeParcelasDaVenda(ByVal listaDeParcelas As List(Of UAUApi.Models.Shopping.Parcelas.ParcelaShoppingRequest)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
            Try
                Dim traduzirParcelaLucrativo As TradutoraParcelaShopping = New TradutoraParcelaShopping()
                Dim listaDeChaveDeVenda As New List(Of ChaveDaVenda)
                Dim listaPrincipal As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
                'Gerando List de Chave da Venda
                For Each parc In listaDeParcelas
                    ' A key is added only when no stored key matches all three values. The number
                    ' is compared as text, so two parcels with Numero 7 share one key "7".
                    If listaDeChaveDeVenda.Where(Function(v) v.Empresa = parc.Empresa And v.Obra = parc.Obra And v.Venda = CStr(parc.Numero)).Count = 0 Then
                        Dim chaveVenda As New ChaveDaVenda()
                        chaveVenda.Empresa = parc.Empresa
                        chaveVenda.Obra = parc.Obra
                        ' CInt(parc.Numero) is stored in the String field Venda, so the key holds
                        ' the number's text form.
                        chaveVenda.Venda = CInt(parc.Numero)
                        listaDeChaveDeVenda.Add(chaveVenda)
                        chaveVenda = Nothing
                    End If
                Next
                'Montando as vendas com as parcelas
                For Each chaveVenda In listaDeChaveDeVenda
                    Dim oVenda As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda With {
                                    .Empresa = chaveVenda.Empresa,
                                    .Obra = chaveVenda.Obra,
                                    .Numero = chaveVenda.Venda
                                }
                    ' The text key is compared back to each parcel's Numero through Visual Basic
                    ' conversion. With And rather than AndAlso, all three comparisons run for
                    ' every parcel.
                    For Each parcelaRequest In listaDeParcelas.Where(Function(p) p.Empresa = chaveVenda.Empresa And p.Obra = chaveVenda.Obra And p.Numero = chaveVenda.Venda)
                        Dim parcela As New Parcela
                        ' The Parcela created on the line above is replaced by the translator's
                        ' result, which is what gets added to the sale.
                        parcela = traduzirParcelaLucrativo.TraduzirParcela(parcelaRequest)
                        oVenda.Parcelas.Add(parcela)
                        parcela = Nothing
                    Next
                    listaPrincipal.Add(oVenda)
                    oVenda = Nothing
                Next
                Return listaPrincipal
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Grouping key for the import: one Venda is built for each distinct combination of these
        ''' three values.
        ''' </summary>
        Public Structure ChaveDaVenda
            Dim Empresa As Int16
            Dim Obra As String
            Dim Venda As String
        End Structure
#End Region

    End Class
End Namespace
