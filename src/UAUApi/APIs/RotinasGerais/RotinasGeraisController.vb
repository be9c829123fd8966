' Serves lookup and query endpoints under a versioned route: companies, products, works, custom
' fields, billing patterns, sales accounting setups, general queries and basic registers. The
' SQL-backed actions share one pattern: read the authenticated login, build a query with ?
' markers, fill a parameter array in marker order, and pass both to MetodosGerais.RetornaDataSet,
' whose data set Utilitarios.RetornaDataSetJson turns into the response. The general-query actions
' check the GECONSGER permission before calling GerConsultaGeral. The private Preencher/Preenche
' helpers copy record cursors from business-layer objects into model lists; BuscaCAPVendaEmpresa
' drives PreencherConfigCapVendaEmpresa, which calls PreencheCapsVendaEmpresa once per row. The
' controller has no fields, so nothing is shared between calls.
Imports System.Web.Http
Imports System.Net.Http
Imports System.Net
Imports UAUApi.Models.RotinasGerais
Imports System.Runtime.Caching
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports GrapeCity.ActiveReports
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Net.Http.Formatting
Imports Talledex.UAU.Comp.Seguranca

Namespace APIs.RotinasGerais
    ''' <summary>
    ''' Every route below is prefixed with the API version segment, so a call reads
    ''' api/v{version}/RotinasGerais/ActionName.
    ''' </summary>
    <System.Web.Http.RoutePrefix("api/v{version:apiVersion}/RotinasGerais")>
    Public Class RotinasGeraisController
        Inherits System.Web.Http.ApiController

#Region "Busca Empresa de um Usuário"
        ''' <summary>
        ''' Lists the companies linked to the logged-in user through ObrUsr, with their
        ''' descriptions, sorted by description; DISTINCT collapses a company that appears once per
        ''' work into a single row.
        ''' </summary>
        <System.Web.Http.Route("BuscaEmpresa")>
        Public Function BuscaEmpresa() As IHttpActionResult
            Dim resultado As IHttpActionResult
            Dim strLogin As String
            Dim strSql As String
            Dim oParam(0) As SqlClient.SqlParameter

            Try
                ' The login feeds the query filter, so the result is limited to the caller's own
                ' companies; any exception raised here ends in the Catch below.
                strLogin = AutenticadorHandler.UsuarioAutenticado()

                strSql = "SELECT DISTINCT " & _
                            "ObrUsr.Emp_uo AS Codigo, " & _
                            "Empresas.Desc_emp AS Descricao " & _
                         "FROM ObrUsr " & _
                         "INNER JOIN Empresas " & _
                            "ON ObrUsr.Emp_uo = Empresas.Codigo_emp " & _
                         "WHERE " & _
                            "(ObrUsr.Usr_uo = ? ) " & _
                         "ORDER BY " & _
                            "Empresas.Desc_emp"

                ' The single ? marker in the WHERE clause takes this parameter; the array has
                ' exactly one slot to match it.
                oParam(0) = New SqlClient.SqlParameter("@LOGIN", strLogin)

                resultado = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(strSql, oParam, CommandType.Text))

            Catch ex As Exception
                ' Any failure, including in the lookup of the login or in the query, becomes a
                ' server-error result instead of escaping the action.
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function

#End Region

#Region "Busca Produtos de uma empresa"
        ''' <summary>
        ''' Lists the distinct products that have units in the requested company, sorted by product
        ''' description.
        ''' </summary>
        <System.Web.Http.Route("BuscaProdutos")>
        Public Function BuscaProdutos(request As BuscaProdutosRequest) As IHttpActionResult
            Dim resultado As IHttpActionResult
            Dim strSql As String
            Dim oParam(0) As SqlClient.SqlParameter

            Try
                ' The returned login is discarded; the call is kept only for its own check, and an
                ' exception from it is turned into ServerError by the Catch.
                AutenticadorHandler.UsuarioAutenticado()

                strSql = "SELECT DISTINCT " & _
                            "PrdSrv.NumProd_psc, " & _
                            "PrdSrv.Descricao_psc " & _
                         "FROM Empresas " & _
                         "INNER JOIN UnidadePer " & _
                            "ON Empresas.Codigo_emp = UnidadePer.Empresa_unid " & _
                         "INNER JOIN PrdSrv " & _
                            "ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc " & _
                         "WHERE " & _
                            "(Empresas.Codigo_emp = ? ) " & _
                         "ORDER BY " & _
                            "PrdSrv.Descricao_psc"

                ' request.empresa is read without a null check, so a missing body raises here and
                ' is reported through the Catch as a server error.
                oParam(0) = New SqlClient.SqlParameter("@EMPRESA", request.empresa)

                resultado = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(strSql, oParam, CommandType.Text))

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function

#End Region

#Region "Busca Obra de um Produto e de uma empresa"
        ''' <summary>
        ''' Lists the works of the logged-in user within one company that contain units of the given
        ''' product; both joins match on company and work together so that rows from another company
        ''' with the same work code do not mix in.
        ''' </summary>
        <System.Web.Http.Route("BuscaObra")>
        Public Function BuscaObra(request As BuscaObraRequest) As IHttpActionResult
            Dim resultado As IHttpActionResult
            Dim strLogin As String
            Dim strSql As String
            Dim oParam(2) As SqlClient.SqlParameter

            Try
                strLogin = AutenticadorHandler.UsuarioAutenticado()

                strSql = "SELECT DISTINCT " & _
                                "ObrUsr.Obr_uo AS Obra, " & _
                                "Obras.Descr_obr " & _
                            "FROM ObrUsr " & _
                            "INNER JOIN UnidadePer " & _
                                "ON ObrUsr.Emp_uo = UnidadePer.Empresa_unid " & _
                                    "AND ObrUsr.Obr_uo = UnidadePer.Obra_unid " & _
                            "INNER JOIN Obras " & _
                                "ON ObrUsr.Emp_uo = Obras.Empresa_obr " & _
                                    "AND ObrUsr.Obr_uo = Obras.Cod_obr " & _
                            "WHERE " & _
                                "(ObrUsr.Usr_uo = ? ) " & _
                            "AND " & _
                                "(ObrUsr.Emp_uo = ? ) " & _
                            "AND " & _
                                "(UnidadePer.Prod_unid = ? ) " & _
                            "ORDER BY " & _
                                "Obras.Descr_obr"

                ' The three parameters must stay in this order, because the query's ? markers are
                ' login, company and product, in that sequence.
                oParam(0) = New SqlClient.SqlParameter("@LOGIN", strLogin)
                oParam(1) = New SqlClient.SqlParameter("@EMPRESA", request.empresa)
                oParam(2) = New SqlClient.SqlParameter("@PRODUTO", request.produto)


                resultado = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(strSql, oParam, CommandType.Text))

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function
#End Region

#Region "Busca Campos Gerais para filtro de uma empresa"
        ''' <summary>
        ''' Returns the general custom field codes and descriptions configured for one company, in
        ''' no set order since the query has no ORDER BY.
        ''' </summary>
        <System.Web.Http.Route("BuscaCamposGerais")>
        Public Function BuscaCamposGerais(request As BuscaCamposGeraisRequest) As IHttpActionResult
            Dim resultado As IHttpActionResult
            Dim strSql As String
            Dim oParam(1) As SqlClient.SqlParameter

            Try
                AutenticadorHandler.UsuarioAutenticado()

                strSql = "SELECT " & _
                            "Campo_cpg AS Campo, " & _
                            "Desc_cpg AS Descricao " & _
                         "FROM CampoGeral  " & _
                         "WHERE " & _
                         "(Empresa_cpg =  ? )"

                ' The only ? marker in the query is filled from request.cod_empresa.
                oParam(0) = New SqlClient.SqlParameter("@COD_EMPRESA", request.cod_empresa)

                resultado = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(strSql, oParam, CommandType.Text))

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function

#End Region

#Region "Padrões de Cobrança"
        ''' <summary>
        ''' Reads the billing patterns for a status, company and bank from GerParametroCobranca and
        ''' copies each cursor row into a PadroesDeCobranca, returning them in cursor order.
        ''' </summary>
        Private Function PreencherPadroesDeCobranca(status As Byte, empresa As Short, banco As Short) As List(Of PadroesDeCobranca)
            Dim retorno As List(Of PadroesDeCobranca)
            Dim cobranca As New GerParametroCobranca
            Dim parametroCobranca As New ParametroCobranca
            Dim padroesDeCobrancas As New List(Of PadroesDeCobranca)
            Dim padraoDeCobranca As PadroesDeCobranca

            Try
                parametroCobranca = cobranca.ConsultarPadroesCobranca(status, empresa, banco)

                With parametroCobranca.DefaultView
                    ' Loops until the cursor reports EOF; MoveNext at the end of each pass is what
                    ' moves it forward, so leaving it out would repeat the first row without end.
                    While Not .EOF
                        padraoDeCobranca = New PadroesDeCobranca
                        ' These columns are copied without a DBNull check, so a NULL in any of
                        ' them is assigned straight to the property.
                        padraoDeCobranca.Empresa = .Fields("Empresa").Value
                        padraoDeCobranca.NumeroPadrao = .Fields("NumeroPadrao").Value
                        padraoDeCobranca.DescricaoPadrão = .Fields("DescricaoPadrao").Value
                        padraoDeCobranca.Banco = .Fields("Banco").Value
                        padraoDeCobranca.Conta = .Fields("Conta").Value
                        padraoDeCobranca.StatusPadrao = .Fields("StatusPadrao").Value
                        padraoDeCobranca.UsuarioCadastro = .Fields("UsuarioCadastro").Value
                        padraoDeCobranca.DataCadastro = .Fields("DataCadasto").Value
                        padraoDeCobranca.CobrancaCompartilhada = .Fields("CobrancaCompartilhada").Value
                        padraoDeCobranca.GeraArqAuxComMensagem = .Fields("GeraArqAuxComMensagem").Value
                        padraoDeCobranca.ImprimeBoleto = .Fields("ImprimeBoleto").Value
                        padraoDeCobranca.DescricaoBanco = .Fields("DescricaoBanco").Value
                        padraoDeCobranca.DescricaoConta = .Fields("DescricaoConta").Value
                        padraoDeCobranca.DescricaoEmpresa = .Fields("DescricaoEmpresa").Value

                        ' Optional columns are guarded by IsDBNull; when NULL, the property keeps
                        ' whatever value a new PadroesDeCobranca starts with.
                        If Not IsDBNull(.Fields("TipoCobranca").Value) Then
                            padraoDeCobranca.TipoCobranca = .Fields("TipoCobranca").Value
                        End If

                        If Not IsDBNull(.Fields("Carteira").Value) Then
                            padraoDeCobranca.Carteira = .Fields("Carteira").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_01").Value) Then
                            padraoDeCobranca.Configuracao_01 = .Fields("Configuracao_01").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_02").Value) Then
                            padraoDeCobranca.Configuracao_02 = .Fields("Configuracao_02").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_03").Value) Then
                            padraoDeCobranca.Configuracao_03 = .Fields("Configuracao_03").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_04").Value) Then
                            padraoDeCobranca.Configuracao_04 = .Fields("Configuracao_04").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_05").Value) Then
                            padraoDeCobranca.Configuracao_05 = .Fields("Configuracao_05").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_06").Value) Then
                            padraoDeCobranca.Configuracao_06 = .Fields("Configuracao_06").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_07").Value) Then
                            padraoDeCobranca.Configuracao_07 = .Fields("Configuracao_07").Value
                        End If
                        If Not IsDBNull(.Fields("Configuracao_08").Value) Then
                            padraoDeCobranca.Configuracao_08 = .Fields("Configuracao_08").Value
                        End If
                        If Not IsDBNull(.Fields("NumMensagemImpressaPeloBanco").Value) Then
                            padraoDeCobranca.NumMensagemImpressaPeloBanco = .Fields("NumMensagemImpressaPeloBanco").Value
                        End If
                        If Not IsDBNull(.Fields("NumMensagemImpressaPeloUAU").Value) Then
                            padraoDeCobranca.NumMensagemImpressaPeloUAU = .Fields("NumMensagemImpressaPeloUAU").Value
                        End If
                        If Not IsDBNull(.Fields("EmpresaEnviadaNoArqDeRemessa").Value) Then
                            padraoDeCobranca.EmpresaEnviadaNoArqDeRemessa = .Fields("EmpresaEnviadaNoArqDeRemessa").Value
                        End If
                        If Not IsDBNull(.Fields("CedenteRemessa").Value) Then
                            padraoDeCobranca.CedenteRemessa = .Fields("CedenteRemessa").Value
                        End If
                        If Not IsDBNull(.Fields("DescricaoTipoCobranca").Value) Then
                            padraoDeCobranca.DescricaoTipoCobranca = .Fields("DescricaoTipoCobranca").Value
                        End If

                        ' A new PadroesDeCobranca is made on each pass, so each list entry is a
                        ' separate object.
                        padroesDeCobrancas.Add(padraoDeCobranca)
                        parametroCobranca.MoveNext()
                    End While
                End With



                retorno = padroesDeCobrancas


            Catch
                ' The bare Throw passes the error up unchanged with its stack trace.
                Throw
            End Try

            Return retorno
        End Function

        ''' <summary>
        ''' Builds the list of sales accounting setups, for all companies when Empresa is Nothing or
        ''' for one company otherwise, each with its CAP defaults attached.
        ''' </summary>
        Private Function PreencherConfigCapVendaEmpresa(Empresa As Integer?) As List(Of ConfigCap)
            Dim retorno As List(Of ConfigCap)
            Dim empresas As New GerEmpresas
            Dim configCAPS As New ConfigCapVendaEmpresa
            Dim listaConfigCaps As New List(Of ConfigCap)

            Dim configCap As ConfigCap

            Try

                ' The first argument is a flag and the second the company: Empresa = 5 gives (1,
                ' 5), while Nothing gives (0, 0). IIf evaluates both branches, which here only
                ' reads the nullable value.
                configCAPS = empresas.BuscaConfigCapVendaEmpresa(IIf(IsNothing(Empresa), 0, 1), IIf(IsNothing(Empresa), 0, Empresa))



                ' Walks the setup cursor row by row until EOF; MoveNext on the container at the
                ' end of the loop body advances it.
                While Not configCAPS.DefaultView.EOF

                    configCap = New ConfigCap

                    ' Each column is copied only when not NULL; otherwise the ConfigCap property
                    ' keeps its initial value.
                    If Not IsDBNull(configCAPS.DefaultView.Fields("Empresa_ccve").Value) Then
                        configCap.codigoEmpresa = configCAPS.DefaultView.Fields("Empresa_ccve").Value
                    End If
                    If Not IsDBNull(configCAPS.DefaultView.Fields("Num_ccve").Value) Then
                        configCap.codigoConfig = configCAPS.DefaultView.Fields("Num_ccve").Value
                    End If
                    If Not IsDBNull(configCAPS.DefaultView.Fields("Descr_ccve").Value) Then
                        configCap.descricaoConfigCAP = configCAPS.DefaultView.Fields("Descr_ccve").Value
                    End If
                    If Not IsDBNull(configCAPS.DefaultView.Fields("Padrao_ccve").Value) Then
                        ' CBool maps a zero value to False and any nonzero value to True; the IIf
                        ' then keeps that same Boolean.
                        configCap.padrao = IIf(CBool(configCAPS.DefaultView.Fields("Padrao_ccve").Value), True, False)
                    End If
                    If Not IsDBNull(configCAPS.DefaultView.Fields("TipoPar_ccve").Value) Then
                        configCap.tipoParcelaPadrao = configCAPS.DefaultView.Fields("TipoPar_ccve").Value
                    End If

                    ' A second lookup runs for every setup row, keyed by the company and setup
                    ' number read above, so a row whose key columns were NULL is looked up with
                    ' the ConfigCap defaults.
                    configCap.CAPS = PreencheCapsVendaEmpresa(configCap.codigoEmpresa, configCap.codigoConfig)

                    listaConfigCaps.Add(configCap)
                    ' MoveNext is called on the container that owns DefaultView, the same object
                    ' whose EOF ends the loop.
                    configCAPS.MoveNext()
                End While

                retorno = listaConfigCaps

            Catch
                Throw
            End Try

            Return retorno

        End Function

        ''' <summary>
        ''' Fills a CapsPadrao from the string array that GerEmpresas.BuscarCapVendaEmpresa writes
        ''' for one company and setup number.
        ''' </summary>
        Private Function PreencheCapsVendaEmpresa(Empresa As Integer, codigoConfig As Short) As CapsPadrao
            Dim empresas As New GerEmpresas
            Dim capsPadrao As New CapsPadrao
            Dim retorno As CapsPadrao
            ' The array bound 21 gives 22 slots, indexes 0 to 21; the mapping below reads indexes
            ' 0 to 19.
            Dim arrCaps(21) As String
            Try

                ' Arrays are reference types, so the entries the callee writes into arrCaps are
                ' the ones read below; the third argument is passed as 0.
                empresas.BuscarCapVendaEmpresa(Empresa, arrCaps, 0, codigoConfig)

                ' The mapping is by position: index 0 is the principal CAP, 1 contractual
                ' interest, 2 correction, and so on through 19 for the administration fee; any
                ' change to the order inside BuscarCapVendaEmpresa must be mirrored here.
                capsPadrao.principal = arrCaps(0)
                capsPadrao.jurosContratual = arrCaps(1)
                capsPadrao.correcao = arrCaps(2)
                capsPadrao.multaAtraso = arrCaps(3)
                capsPadrao.JurosAtraso = arrCaps(4)
                capsPadrao.Acrescimo = arrCaps(5)
                capsPadrao.desconto = arrCaps(6)
                capsPadrao.correcaoAtraso = arrCaps(7)
                capsPadrao.descontoAntecipacao = arrCaps(8)
                capsPadrao.taxaBoleto = arrCaps(9)
                capsPadrao.almoxarifadoCentral = arrCaps(10)
                capsPadrao.custasAdministracao = arrCaps(11)
                capsPadrao.descontoCusta = arrCaps(12)
                capsPadrao.provisaoCurtoPrazo = arrCaps(13)
                capsPadrao.provisaoLongoPrazo = arrCaps(14)
                capsPadrao.Repasse = arrCaps(15)
                capsPadrao.baixaProvisaoCurtoPrazo = arrCaps(16)
                capsPadrao.baixaProvisaoLongoPrazo = arrCaps(17)
                capsPadrao.descontoCondicional = arrCaps(18)
                capsPadrao.taxaAdministracao = arrCaps(19)

                retorno = capsPadrao

            Catch
                Throw
            End Try

            Return retorno
        End Function

#End Region

#Region " Busca campos Pessoa"

        ''' <summary>
        ''' Returns the custom fields (description and code) defined for one company and product, in
        ''' their configured order Ordem_cper.
        ''' </summary>
        <System.Web.Http.Route("BuscaCamposPerson")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscaCamposPerson(request As BuscaCamposPersonRequest) As IHttpActionResult

            Dim resultado As IHttpActionResult
            Dim strSql As String
            Dim oParam(1) As SqlClient.SqlParameter

            Try
                AutenticadorHandler.UsuarioAutenticado()

                strSql = "SELECT " &
                         "Desc_cper AS Descricao, " &
                         "Campo_cper AS Campo " &
                         "FROM CampoPer " &
                         "WHERE " &
                         "(Empresa_cper = ? ) " &
                         "AND (NumProd_cper = ? ) " &
                         "ORDER BY " &
                         "Ordem_cper"

                ' Company goes first and product second, matching the order of the two ? markers
                ' in the WHERE clause.
                oParam(0) = New SqlClient.SqlParameter("@EMPRESA", request.empresa)
                oParam(1) = New SqlClient.SqlParameter("@PRODUTO", request.produto)

                resultado = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(strSql, oParam, CommandType.Text))

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function
#End Region

#Region "Consulta Geral"
        ''' <summary>
        ''' Returns the parameter definitions of one stored general query, identified by Id and the
        ''' Personalizado value.
        ''' </summary>
        <System.Web.Http.Route("ConsultarParamConsultaGeral")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ConsultarParamConsultaGeral))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarParamConsultaGeral(request As ConsultaGeralResquest) As IHttpActionResult
            Try
                ' Validation failures are thrown rather than returned, so the Catch reports them
                ' as server errors, not bad requests.
                If request Is Nothing Then
                    Throw New Exception("O request deve ser preenchido!")
                End If

                If request.Id < 1 Then
                    Throw New Exception("O id da consulta deve ser um inteiro maior que 0!")
                End If

                Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()
                Dim validadePermissao As New ValidadePermissao
                ' The caller needs Consulta permission on the GECONSGER program; without it the
                ' action returns NaoAutorizado with the validation message and no query runs.
                validadePermissao = (New GerPermissoes).UsuarioPossuiPermissao(usuarioAutenticado, "GECONSGER", EnumPermissaoUAU.Consulta)
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
                ' This second call's result is discarded; it does not change the user checked
                ' above.
                AutenticadorHandler.UsuarioAutenticado()
                Dim gerConsultaGeral As New GerConsultaGeral
                Dim result = gerConsultaGeral.ConsultarParamConsultaGeral(request.Id, request.Personalizado)

                Return Ok(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Runs a stored general query with the caller's parameter values and returns its result.
        ''' </summary>
        <System.Web.Http.Route("ExecutarConsultaGeral")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(ConsultarParamConsultaGeralRequest))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExecutarConsultaGeral(request As ConsultarParamConsultaGeralRequest) As IHttpActionResult
            Try
                If request Is Nothing Then
                    Throw New Exception("O request deve ser preenchido!")
                End If

                ' An Id of 0 or less throws here; because request is not Nothing, the outer Catch
                ' turns it into a new exception that carries Id, Personalizado and the joined
                ' parameters.
                If request.Id < 1 Then
                    Throw New Exception("O id da consulta deve ser um inteiro maior que 0!")
                End If

                Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()
                Dim validadePermissao As New ValidadePermissao
                ' Same GECONSGER Consulta permission check as ConsultarParamConsultaGeral; a
                ' denied user gets NaoAutorizado before any execution.
                validadePermissao = (New GerPermissoes).UsuarioPossuiPermissao(usuarioAutenticado, "GECONSGER", EnumPermissaoUAU.Consulta)
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
                AutenticadorHandler.UsuarioAutenticado()
                Dim gerConsultaGeral As New GerConsultaGeral
                ' The inner Try separates execution errors, such as parameters that do not fit the
                ' stored SQL, and reports them as BadRequest with the original message appended.
                Try
                    Dim result = gerConsultaGeral.ExecutarConsultaGeral(request.Id, request.Personalizado, request.Parameters)
                    Return Ok(result)
                Catch ex As Exception
                    Return BadRequest("Ocorreu um erro ao executar a consulta. Verifique o Id da consulta e os parâmetros e tente novamente. Pode ser que os parâmetros informados não correspondem a consulta, montando a string sql incorretamente e gerando erro na sua execução. Error retornado: " + ex.Message)
                End Try

            Catch ex As Exception
                ' Errors that reach here come from validation, authentication or the permission
                ' check. With no request there are no parameters to report, so a server-error
                ' result is returned; otherwise a new exception with the request values is thrown
                ' out of the action.
                If request Is Nothing Then
                    Return ResponseHandler.ServerError(ex)
                End If
                ' For example, Id = 0, Personalizado = 1 and Parameters {"a","b"} produce "Erro.
                ' Params: Id: 0 Personalizado: 1 Parameters: a,b --- " followed by the validation
                ' message.
                Throw New Exception("Erro. Params: Id: " & request.Id & " Personalizado: " & request.Personalizado & " Parameters: " & String.Join(",", request.Parameters) & " --- " & ex.Message)
            End Try

        End Function

#End Region

#Region "Buscar Índicies de Reajuste"

        ''' <summary>
        ''' Returns the active adjustment indexes from GerDadosBasicos; this action makes no
        ''' AutenticadorHandler call.
        ''' </summary>
        <System.Web.Http.Route("BuscarIndicesDeReajuste")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of IndiceDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarIndicesDeReajuste() As IHttpActionResult
            Dim gerDadosBasicos As New GerDadosBasicos
            Try
                Return Ok(gerDadosBasicos.ConsultarIndicesDeReajusteAtivos())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' The Finally runs after the return value is already built, so clearing the local
                ' does not affect the response.
                gerDadosBasicos = Nothing
            End Try
        End Function

#End Region

#Region "Buscar Categorias de Produtos"

        ''' <summary>
        ''' Returns the active product categories, with the same error handling and local cleanup as
        ''' BuscarIndicesDeReajuste.
        ''' </summary>
        <System.Web.Http.Route("BuscarCategoriasDeProduto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of CategoriaDeProdutoDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarCategoriasDeProduto() As IHttpActionResult
            Dim gerDadosBasicos As New GerDadosBasicos
            Try
                Return Ok(gerDadosBasicos.ConsultarCategoriasDeProdutoAtivos())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                gerDadosBasicos = Nothing
            End Try
        End Function

#End Region

#Region "Buscar Finalidades de Compra"

        ''' <summary>
        ''' Returns the purchase purposes from ConsultarFinalidadesDeCompra; unlike the other
        ''' lookups here, the called method's name has no "Ativos" filter in it.
        ''' </summary>
        <System.Web.Http.Route("BuscarFinalidadesDeCompra")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of FinalidadeDeCompraDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarFinalidadesDeCompra() As IHttpActionResult
            Dim gerDadosBasicos As New GerDadosBasicos
            Try
                Return Ok(gerDadosBasicos.ConsultarFinalidadesDeCompra())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                gerDadosBasicos = Nothing
            End Try
        End Function

#End Region

#Region "Buscar Veiculos de Divulgação"

        ''' <summary>
        ''' Returns the active advertising channels, with the same error handling and local cleanup
        ''' as the other basic lookups.
        ''' </summary>
        <System.Web.Http.Route("BuscarVeiculosDeDivulgacao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of VeiculoDeDivulgacaoDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarVeiculosDeDivulgacao() As IHttpActionResult
            Dim gerDadosBasicos As New GerDadosBasicos
            Try
                Return Ok(gerDadosBasicos.ConsultarVeiculosDeDivulgacaoAtivos())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                gerDadosBasicos = Nothing
            End Try
        End Function

#End Region

#Region "Buscar Tipos De Vencimento"

        ''' <summary>
        ''' Returns the active due-date types, with the same error handling and local cleanup as the
        ''' other basic lookups.
        ''' </summary>
        <System.Web.Http.Route("BuscarTiposDeVencimento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of TipoDeVecimentoDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscarTiposDeVencimento() As IHttpActionResult
            Dim gerDadosBasicos As New GerDadosBasicos
            Try
                Return Ok(gerDadosBasicos.ConsultarTiposDeVencimentoAtivos())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                gerDadosBasicos = Nothing
            End Try
        End Function

#End Region

#Region " Busca caps de vendas por empresa "

        ''' <summary>
        ''' Returns sales accounting setups and their CAP defaults, for every company when no
        ''' company is given or for one existing company.
        ''' </summary>
        <System.Web.Http.Route("BuscaCAPVendaEmpresa")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of ConfigCap)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function BuscaCAPVendaEmpresa(request As BuscaCAPVendaEmpresaRequest) As IHttpActionResult

            Dim resultado As IHttpActionResult
            Dim gerEmpresa As New GerEmpresas
            Dim configCapPadrao As List(Of ConfigCap)

            Try
                ' A missing body and a body without CodigoEmpresa both end up calling the helper
                ' with Nothing, which lists every company.
                If IsNothing(request) Then
                    configCapPadrao = PreencherConfigCapVendaEmpresa(Nothing)
                Else

                    If IsNothing(request.CodigoEmpresa) Then
                        configCapPadrao = PreencherConfigCapVendaEmpresa(request.CodigoEmpresa)
                    Else

                        ' For a given company, existence is checked first: with CodigoEmpresa = 3
                        ' and no matching company the cursor is at EOF and BadRequest is returned;
                        ' otherwise the helper runs with flag 1 and code 3.
                        If gerEmpresa.ConsultarEmpresaChave(request.CodigoEmpresa).DefaultView.EOF Then
                            Return BadRequest("A empresa inserida não existe.")
                        Else
                            configCapPadrao = PreencherConfigCapVendaEmpresa(request.CodigoEmpresa)
                        End If

                    End If

                End If


                ' An empty list is still returned as OK when the company exists but has no setups.
                resultado = Ok(configCapPadrao)

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function


#End Region

#Region " Inserir Consulta Geral "

        ''' <summary>
        ''' Stores a new general query with its parameters and returns the number held in numParam
        ''' after the insert.
        ''' </summary>
        <System.Web.Http.Route("InserirConsultaGeral")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Integer))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirConsultaGeral(request As ConsultaGeralRequest) As IHttpActionResult

            Dim resultado As IHttpActionResult
            Dim permissao As GerPermissoes
            Dim consultaGeral As GerConsultaGeral
            Dim consultaGeralInfo As ConsultaGeralInfo
            Dim parametroGeralInfo As ParametroGeralInfo
            Dim listaParametros As List(Of ParametroGeralInfo)
            Dim numParam As Integer

            Try

                permissao = New GerPermissoes
                consultaGeral = New GerConsultaGeral
                consultaGeralInfo = New ConsultaGeralInfo
                parametroGeralInfo = New ParametroGeralInfo
                listaParametros = New List(Of ParametroGeralInfo)

                ' The null check comes before the permission check, so a missing body is rejected
                ' without looking up permissions.
                If IsNothing(request) Then
                    resultado = ResponseHandler.BadRequest("É obrigatório o preenchimento do objeto da requisição.")
                    Return resultado
                End If

                ' Inclusion rights on GECONSGER are required; a denied user gets a BadRequest
                ' whose message names the login, not a NaoAutorizado result.
                If Not permissao.PossuiPermissao(AutenticadorHandler.UsuarioAutenticado(), "GECONSGER", EnumPermissaoUAU.Inclusao) Then
                    resultado = ResponseHandler.BadRequest("O usuário " & AutenticadorHandler.UsuarioAutenticado & ", não possui permissão de INCLUSÃO no programa PRM_GECONSGER!")
                    Return resultado
                End If

                ' The number is set to 0 before the insert; the query is stored as internal (1),
                ' and the login and current time are recorded as its creator and creation date.
                consultaGeralInfo.Num_cgr = 0
                consultaGeralInfo.ClausulaSql_cgr = request.ClausulaSql
                consultaGeralInfo.Descr_cgr = request.Descricao
                consultaGeralInfo.CodPastaGer_cgr = request.CodigoPasta
                consultaGeralInfo.AtInat_cgr = request.Status
                consultaGeralInfo.IntExt_cgr = 1 'Interno
                consultaGeralInfo.IntExtPastaGer_cgr = 1 'Interno
                consultaGeralInfo.UsrCad_cgr = AutenticadorHandler.UsuarioAutenticado()
                consultaGeralInfo.DataCad_cgr = Now


                ' With no Parametros, the list stays empty and an empty array is passed to the
                ' insert.
                If Not IsNothing(request.Parametros) Then
                    For Each parametro In request.Parametros
                        ' A new instance on each pass is needed because the list stores
                        ' references; reusing one object would leave every entry holding the last
                        ' parameter's values.
                        parametroGeralInfo = New ParametroGeralInfo

                        parametroGeralInfo.NumCons_pgr = 0
                        parametroGeralInfo.IntExtCons_pgr = 1 'Interno
                        parametroGeralInfo.ConsParam_pgr = parametro.Origem
                        parametroGeralInfo.Descr_pgr = parametro.Descricao
                        ' Any nonzero flag counts as True, so MultiSelecao = 2 is stored as True
                        ' and only 0 gives False; Restrito follows the same rule.
                        parametroGeralInfo.MultiSelecao_pgr = IIf(parametro.MultiSelecao = 0, False, True)
                        parametroGeralInfo.Restrito_pgr = IIf(parametro.Restrito = 0, False, True)
                        parametroGeralInfo.Valor = parametro.Valor
                        parametroGeralInfo.Tipo_pgr = parametro.Tipo
                        parametroGeralInfo.Parametro_pgr = parametro.Parametro

                        listaParametros.Add(parametroGeralInfo)
                    Next
                End If

                ' The response carries whatever numParam holds after this call returns; it starts
                ' at 0.
                consultaGeral.InserirConsultaGeral(consultaGeralInfo, listaParametros.ToArray, numParam)

                resultado = Ok(numParam)

            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex)
            End Try

            Return resultado

        End Function

#End Region

        ''' <summary>
        ''' Request body for ExecutarConsultaGeral: the stored query Id, the Personalizado value,
        ''' and the parameter values in the order the query expects them.
        ''' </summary>
        Public Class ConsultarParamConsultaGeralRequest
            Public Property Id As Integer
            Public Property Personalizado As Integer
            Public Property Parameters As List(Of String)

            ''' <summary>
            ''' Parameters starts as an empty list, so an instance built through this constructor
            ''' without parameters still gives String.Join and the execution call a list.
            ''' </summary>
            Public Sub New()
                Parameters = New List(Of String)
            End Sub
        End Class

    End Class

End Namespace
