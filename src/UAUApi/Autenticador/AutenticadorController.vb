' Exposes HTTP endpoints that check a login and password and return a token, and others that
' report on, describe or end the current login. Most login endpoints choose a check from the login
' method returned by GerSeguranca.ConsultarMetodoLogin and from login length: logins longer than 8
' characters go to AutenticarUsuarioPortalUAU, and shorter ones go to AutenticarUsuarioUAU or
' AutenticarUsuarioMobile. After a check passes, Token.CriarTokenUsuario builds the token from the
' login, any X-INTEGRATION-Authorization header values, and the origin found by
' BuscarOrigemRequisicao. AutenticarUsuario and AutenticarUsuarioCorporativo share
' AutenticadorCache, keyed by login. It holds the encrypted password for 24 hours, so a repeat
' login with the same password skips the permission check.
Imports System.Collections.Generic
Imports System.Data
Imports System.ServiceModel
Imports System.Threading
Imports System.Web.Http
Imports System.Web.Http.Results
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Net
Imports System.Web
Imports System.Web.Security
Imports MsProviders = System.Web.ClientServices.Providers
Imports UAUApi.Models.Autenticador
Imports Microsoft.Web.Http
Imports Dradevio.Utils
Imports Swashbuckle.Swagger.Annotations

Namespace Autenticador

    ''' <summary>
    ''' Both API versions share one route prefix, and the version comes from the URL segment. For
    ''' example, api/v2/Autenticador/AutenticarUsuario reaches the same action as
    ''' api/v1/Autenticador/AutenticarUsuario.
    ''' </summary>
    <ApiVersion("1.0")> <ApiVersion("2.0")>
    <RoutePrefix("api/v{version:apiVersion}/Autenticador")>
    Public Class AutenticadorController
        Inherits ApiController

        ''' <summary>
        ''' Returns a bare token string. A cache entry for the login whose decrypted password equals
        ''' the one sent is enough on its own. Otherwise the password is checked by the configured
        ''' method, and only on success is the encrypted password cached before the token is
        ''' returned. Any exception from the cache, the checks or token creation becomes a
        ''' server-error reply with a fixed message.
        ''' </summary>
        <AllowAnonymous()>
        <Route("AutenticarUsuario")>
        <Integracao()> <SwaggerResponse(HttpStatusCode.OK, "token", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Login do usuário ou a senha estão incorretos.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.", GetType(ResponseHandler))>
        Public Function AutenticarUsuario(param As AutenticarUsuarioRequest) As IHttpActionResult
            Dim permissao = New GerPermissoes()
            Dim seguranca = New GerSeguranca()
            ' New Boolean() starts as False. Every branch below either sets it or returns first.
            Dim senhaValida = New Boolean()
            Dim jwt = ""
            Dim uToken As New Dradevio.Utils.Token()


            ' Receives the header values. TryGetValues leaves it Nothing when the header is
            ' absent, and CriarTokenUsuario is then called with Nothing.
            Dim _token As IEnumerable(Of String) = Nothing

            Try

                ' The lookup uses the login exactly as sent, so logins that differ only in case or
                ' spaces get separate entries. A Nothing result sends the request to full
                ' verification.
                Dim senhaCache As AuthCacheModel = AutenticadorCache.GetValue(param.Login)

                ' The cache holds the password encrypted, so it is decrypted and compared as plain
                ' text. A mismatch, for example after the password changed, falls through to full
                ' verification, which then writes a fresh entry.
                If Not senhaCache Is Nothing AndAlso seguranca.DesCriptografarSenhaUau(senhaCache.senha) = param.Senha Then

                    _token = Nothing

                    ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)

                    Dim origem = BuscarOrigemRequisicao()

                    jwt = uToken.CriarTokenUsuario(param.Login, param.UsuarioUAUSite, _token, origem)

                    Return Ok(jwt)

                Else

                    ' In AD mode the portal check runs whatever the login length. Any exception it
                    ' throws becomes a bad request that points to the corporate route, not a
                    ' server error.
                    If seguranca.ConsultarMetodoLogin = MetodoLogin.UsuarioAD Then
                        Try
                            senhaValida = permissao.AutenticarUsuarioPortalUAU(param.Login, param.Senha)
                        Catch ex As Exception
                            Return ResponseHandler.BadRequest("Ocorreu um erro ao realizar a autenticação, em caso de login com o AD utilizar a rota Autenticador/AutenticarUsuarioCorporativo.", "")
                        End Try
                    Else

                        ' Longer logins must also send UsuarioUAUSite. For example, a 9-character
                        ' login without it is rejected before any password check, while an
                        ' 8-character login goes straight to AutenticarUsuarioUAU. A null Login
                        ' throws here and ends in the outer server-error reply.
                        If param.Login.Length > 8 Then

                            If Not IsNothing(param.UsuarioUAUSite) Then
                                senhaValida = permissao.AutenticarUsuarioPortalUAU(param.Login, param.Senha)
                            Else
                                Return ResponseHandler.BadRequest("O parâmetro ''UsuarioUAUSite'' é obrigatório.", "")
                            End If

                        Else

                            senhaValida = permissao.AutenticarUsuarioUAU(param.Login, param.Senha)

                        End If

                    End If

                    ' A rejected password returns before the cache is written, so failed attempts
                    ' never add or replace an entry.
                    If senhaValida Then

                        _token = Nothing

                        ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)

                        Dim origem = BuscarOrigemRequisicao()

                        jwt = uToken.CriarTokenUsuario(param.Login, param.UsuarioUAUSite, _token, origem)

                    Else
                        Return ResponseHandler.BadRequest("Login do usuário ou a senha estão incorretos.", "")
                    End If

                    'ADD CACHE
                    Dim cache = New AuthCacheModel()
                    ' The entry is keyed by the login as sent, matching the lookup above.
                    ' CriptografarSenhaUau is the counterpart of the DesCriptografarSenhaUau call
                    ' used when the entry is read back.
                    cache.login = param.Login
                    cache.senha = seguranca.CriptografarSenhaUau(param.Senha)
                    cache.login_ad = String.Empty
                    ' The expiry is absolute, 24 hours from now in UTC. A login made 23 hours
                    ' later still hits the cache, and one made 25 hours later is verified in full
                    ' again.
                    AutenticadorCache.Add(param.Login, cache, DateTimeOffset.UtcNow.AddHours(24))

                    Return Ok(jwt)

                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.")
            End Try
        End Function

        ''' <summary>
        ''' Returns a DataSet with a single table named Usuario: the user's data plus an added token
        ''' column. In AD mode the password is checked with AutenticarUsuarioUAU and the AD login is
        ''' then mapped to its linked user. Otherwise the length rule picks the portal or ordinary
        ''' check. When a check fails, the empty DataSet created below is returned unchanged with no
        ''' error reply.
        ''' </summary>
        <Route("AutenticarUsuarioApp")>
        <AllowAnonymous()>
        <Integracao()> <SwaggerResponse(HttpStatusCode.OK, "Usuario", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Usuário não encontrado. Autenticação de usuário via AD é necessário que o usuário Uau tenha o usuário AD vinculado. Acessar o módulo Segurança e configurar o usuário AD.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.", GetType(ResponseHandler))>
        Public Function AutenticarUsuarioApp(param As AutenticarUsuarioRequest) As IHttpActionResult
            Try
                Dim objGerPermissoes As New GerPermissoes
                Dim objGerSeguranca As New GerSeguranca
                Dim objGerPessoas As New GerPessoas
                Dim dsUsuario As New DataSet
                Dim objGerUsuarios As New GerUsuarios
                Dim objUsuarios As New Talledex.UAU.Repositorio.Usuarios
                Dim dtUsuariosNivel As New DataTable

                If objGerSeguranca.ConsultarMetodoLogin() = MetodoLogin.UsuarioAD Then
                    If objGerPermissoes.AutenticarUsuarioUAU(param.Login, param.Senha) Then
                        ' A RowCount of zero means no user is linked to this AD login, which is
                        ' answered with a bad request.
                        objUsuarios = objGerUsuarios.ConsultarUsuarioPorLoginAD(param.Login)
                        If objUsuarios.RowCount > 0 Then
                            ' The row is loaded by the linked user's key, not by the AD login that
                            ' was sent.
                            dsUsuario = MetodosGerais.RetornaDataSet(objGerUsuarios.ConsultarUsuarioPorChave(objUsuarios.Login_usr).DefaultView, "Usuario")
                            ' The token column is added after loading and filled only in the first
                            ' row. If the lookup returned no rows, Rows(0) throws and the outer
                            ' catch sends a server error.
                            dsUsuario.Tables(0).Columns.Add(New DataColumn("token"))
                            Dim _token As IEnumerable(Of String) = Nothing
                            ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                            Dim uToken As New Dradevio.Utils.Token()
                            Dim origem = BuscarOrigemRequisicao()
                            ' Both login arguments are the linked user's login, so the token
                            ' carries that identity rather than the AD login.
                            dsUsuario.Tables(0).Rows(0).Item("token") = uToken.CriarTokenUsuario(objUsuarios.Login_usr, objUsuarios.Login_usr, _token, origem)
                        Else
                            Return ResponseHandler.BadRequest("Usuário não encontrado. Autenticação de usuário via AD é necessário que o usuário Uau tenha o usuário AD vinculado. Acessar o módulo Segurança e configurar o usuário AD.", "")
                        End If
                    End If
                Else
                    If param.Login.Length > 8 Then
                        If objGerPermissoes.AutenticarUsuarioPortalUAU(param.Login, param.Senha) Then
                            ' Portal users are loaded as people with their address, which differs
                            ' from the user-by-key query used for short logins.
                            dsUsuario = MetodosGerais.RetornaDataSet(objGerPessoas.ConsultarPessoasComEnderecoPorLoginPortal(param.Login).DefaultView, "Usuario")
                            dsUsuario.Tables(0).Columns.Add(New DataColumn("token"))
                            Dim _token As IEnumerable(Of String) = Nothing
                            ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                            Dim uToken As New Dradevio.Utils.Token()
                            Dim origem = BuscarOrigemRequisicao()
                            ' The portal token passes UsuarioUAUSite as the second argument, as
                            ' AutenticarUsuario does.
                            dsUsuario.Tables(0).Rows(0).Item("token") = uToken.CriarTokenUsuario(param.Login, param.UsuarioUAUSite, _token, origem)
                        End If
                    Else
                        If objGerPermissoes.AutenticarUsuarioUAU(param.Login, param.Senha) Then
                            dsUsuario = MetodosGerais.RetornaDataSet(objGerUsuarios.ConsultarUsuarioPorChave(param.Login).DefaultView, "Usuario")
                            dsUsuario.Tables(0).Columns.Add(New DataColumn("token"))
                            Dim _token As IEnumerable(Of String) = Nothing
                            ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                            Dim uToken As New Dradevio.Utils.Token()
                            Dim origem = BuscarOrigemRequisicao()
                            dsUsuario.Tables(0).Rows(0).Item("token") = uToken.CriarTokenUsuario(param.Login, param.UsuarioUAUSite, _token, origem)
                        End If
                    End If
                End If

                ' Every path that does not return earlier ends here, whether the DataSet was
                ' filled or left empty by a failed check.
                Return RetornaDataSetJson(dsUsuario)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.")
            End Try
        End Function

        ''' <summary>
        ''' Needs both the AD password and a link from login_ad to login_uau, and the link is
        ''' checked even on a cache hit. Removing the link therefore refuses the next request, even
        ''' while a cached password still matches. The token always carries login_uau. Failures are
        ''' thrown as exceptions instead of being turned into a ResponseHandler reply.
        ''' </summary>
        <Route("AutenticarUsuarioCorporativo")>
        <AllowAnonymous()>
        <Integracao()> <SwaggerResponse(HttpStatusCode.OK, "token", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Login do usuário ou a senha estão incorretos.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.", GetType(ResponseHandler))>
        Public Function AutenticarUsuarioCorporativo(param As AutenticarUsuarioCorporativoRequest) As IHttpActionResult
            Dim permissao = New GerPermissoes
            Dim jwt As String
            Dim _token As IEnumerable(Of String) = Nothing
            Dim seguranca = New GerSeguranca()
            Dim uToken As New Dradevio.Utils.Token()
            Try

                Dim senhaCache As AuthCacheModel = AutenticadorCache.GetValue(param.login_ad)

                ' AndAlso evaluation stops at the first failed condition, so the link query runs
                ' only after the cached password matches.
                If Not senhaCache Is Nothing AndAlso seguranca.DesCriptografarSenhaUau(senhaCache.senha) = param.senha AndAlso UsuarioAdVinculado(param.login_ad, param.login_uau) Then

                    _token = Nothing

                    ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                    Dim origem = BuscarOrigemRequisicao()
                    jwt = uToken.CriarTokenUsuario(param.login_uau, param.login_uau, _token, origem)

                    Return Ok(jwt)

                Else

                    ' The password is checked against login_ad, not login_uau. The link query runs
                    ' only when the password is valid.
                    Dim senhaValida = permissao.AutenticarUsuarioUAU(param.login_ad, param.senha)
                    If senhaValida AndAlso UsuarioAdVinculado(param.login_ad, param.login_uau) Then
                        _token = Nothing
                        ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                        Dim origem = BuscarOrigemRequisicao()
                        jwt = uToken.CriarTokenUsuario(param.login_uau, param.login_uau, _token, origem)
                    Else
                        Return ResponseHandler.BadRequest("Login do usuário ou a senha estão incorretos.", "")
                    End If

                    'ADD CACHE
                    Dim cache = New AuthCacheModel()
                    ' The cache is keyed by login_ad, matching the lookup at the start. Because of
                    ' that, one AD login linked to another login_uau still hits the same entry,
                    ' and the link check then decides.
                    cache.login = param.login_ad
                    cache.senha = seguranca.CriptografarSenhaUau(param.senha)
                    cache.login_ad = String.Empty
                    AutenticadorCache.Add(param.login_ad, cache, DateTimeOffset.UtcNow.AddHours(24))

                    Return Ok(jwt)

                End If

            Catch e As Exception
                ' The new exception's message names both logins and the original message. The
                ' original exception is not attached as InnerException, so its type and stack are
                ' not carried along.
                Throw New Exception("Erro. Params: login_ad: " & param.login_ad & " login_uau: " & param.login_uau & " --- " & e.Message)
            End Try
        End Function

        ''' <summary>
        ''' Builds a DataSet for the logged-in person with the tables dadospessoais, dadostelefone
        ''' and dadosendereco. An empty login gets 401, and a login of 8 characters or fewer gets a
        ''' bad request. If no person row matches, the DataSet is returned with no tables.
        ''' </summary>
        <Route("ConsultarDadosUsrLogado")>
        <Integracao()> <SwaggerResponse(HttpStatusCode.OK, "dadospessoais https://ajuda.talledex.com.br/download/774818/", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Implementado apenas para usuários do tipo pessoa!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarDadosUsrLogado() As IHttpActionResult
            Dim objGerPessoas As New GerPessoas
            Dim dtDadosPessoais As New DataTable
            Dim dtDadosTelefone As New DataTable
            Dim dtTabelaEndereco As New DataTable
            Dim ds As New DataSet
            Dim rsDadosPessoais As New UAUADODB.Recordset
            Dim rsDadosTelefone As New UAUADODB.Recordset
            Dim rsTabelaEndereco As New UAUADODB.Recordset

            Try
                ' A Nothing value would throw at Equals below and reach the server-error catch,
                ' not the 401 reply.
                Dim login As String = AutenticadorHandler.UsuarioAutenticado
                If login.Equals("") Then
                    Return ResponseHandler.NaoAutorizado("Usuário não está logado!", "")
                End If
                ' The empty-string test here always passes, because the empty case already
                ' returned above. Only the length decides.
                If login.Length <= 8 And Not login.Equals("") Then Return ResponseHandler.BadRequest("Implementado apenas para usuários do tipo pessoa!", "")

                dtDadosPessoais = New DataTable("dadospessoais")
                dtDadosPessoais.Columns.Add(New DataColumn("codigo", GetType(Integer)))
                dtDadosPessoais.Columns.Add(New DataColumn("nome", GetType(String)))
                dtDadosPessoais.Columns.Add(New DataColumn("cpf", GetType(String)))
                dtDadosPessoais.Columns.Add(New DataColumn("dtnasc", GetType(DateTime)))
                dtDadosPessoais.Columns.Add(New DataColumn("email", GetType(String)))
                dtDadosPessoais.Columns.Add(New DataColumn("login", GetType(String)))
                ' The senha column exists in the output but is always filled with String.Empty.
                dtDadosPessoais.Columns.Add(New DataColumn("senha", GetType(String)))

                rsDadosPessoais = objGerPessoas.ConsultarPessoasPorLoginPortal(login).DefaultView
                If rsDadosPessoais.RecordCount > 0 Then
                    Dim _newDados = dtDadosPessoais.NewRow
                    ' The person code is parsed once and reused as the key for the phone and
                    ' address lookups below.
                    Dim _codPes = Integer.Parse(rsDadosPessoais.Fields("cod_pes").Value)
                    _newDados.Item("codigo") = Integer.Parse(rsDadosPessoais.Fields("cod_pes").Value)
                    _newDados.Item("nome") = rsDadosPessoais.Fields("nome_pes").Value
                    _newDados.Item("cpf") = rsDadosPessoais.Fields("cpf_pes").Value
                    _newDados.Item("dtnasc") = rsDadosPessoais.Fields("dtnasc_pes").Value
                    _newDados.Item("email") = rsDadosPessoais.Fields("Email_pes").Value
                    _newDados.Item("login") = rsDadosPessoais.Fields("Login_pes").Value
                    _newDados.Item("senha") = String.Empty
                    dtDadosPessoais.Rows.Add(_newDados)

                    rsDadosTelefone = objGerPessoas.ConsultarTelefonePesPorChave(_codPes).DefaultView
                    ' With no phone rows, dtDadosTelefone stays the unnamed, column-less table
                    ' created at the top. It is still added at the end, so a found person always
                    ' yields three tables.
                    If rsDadosTelefone.RecordCount > 0 Then
                        dtDadosTelefone = New DataTable("dadostelefone")
                        dtDadosTelefone.Columns.Add(New DataColumn("codigo", GetType(Integer)))
                        dtDadosTelefone.Columns.Add(New DataColumn("numero", GetType(String)))
                        dtDadosTelefone.Columns.Add(New DataColumn("ddd", GetType(String)))
                        dtDadosTelefone.Columns.Add(New DataColumn("ramal", GetType(String)))
                        dtDadosTelefone.Columns.Add(New DataColumn("tipo", GetType(Byte)))
                        ' Rewinds before the loop, so reading starts at the first record whatever
                        ' the cursor position was.
                        rsDadosTelefone.MoveFirst()
                        Do While Not rsDadosTelefone.EOF
                            Dim _newTelefone = dtDadosTelefone.NewRow
                            _newTelefone.Item("codigo") = Integer.Parse(rsDadosTelefone.Fields("pes_tel").Value)
                            _newTelefone.Item("numero") = rsDadosTelefone.Fields("fone_tel").Value
                            _newTelefone.Item("ddd") = rsDadosTelefone.Fields("ddd_tel").Value
                            _newTelefone.Item("ramal") = rsDadosTelefone.Fields("ram_tel").Value
                            ' The column is typed Byte, so a tipo_tel value outside 0 to 255 fails
                            ' to convert and ends in the server-error reply.
                            _newTelefone.Item("tipo") = rsDadosTelefone.Fields("tipo_tel").Value
                            dtDadosTelefone.Rows.Add(_newTelefone)
                            rsDadosTelefone.MoveNext()
                        Loop
                    End If

                    ' The variable named _newTelefone in this loop holds address rows. As with
                    ' phones, no rows leaves the empty placeholder table in place.
                    rsTabelaEndereco = objGerPessoas.ConsultarEnderecoPessoasPorChave(_codPes, 0).DefaultView
                    If rsTabelaEndereco.RecordCount > 0 Then
                        dtTabelaEndereco = New DataTable("dadosendereco")
                        dtTabelaEndereco.Columns.Add(New DataColumn("codPes", GetType(Integer)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("tipoEndereco", GetType(Integer)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("endereco", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("complemento", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("numero", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("referencia", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("bairro", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("cep", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("cidade", GetType(String)))
                        dtTabelaEndereco.Columns.Add(New DataColumn("uf", GetType(String)))
                        rsTabelaEndereco.MoveFirst()
                        Do While Not rsTabelaEndereco.EOF
                            Dim _newTelefone = dtTabelaEndereco.NewRow
                            _newTelefone.Item("codPes") = Integer.Parse(rsTabelaEndereco.Fields("CodPes_pend").Value)
                            _newTelefone.Item("tipoEndereco") = Integer.Parse(rsTabelaEndereco.Fields("Tipo_pend").Value)
                            _newTelefone.Item("endereco") = rsTabelaEndereco.Fields("Endereco_pend").Value
                            _newTelefone.Item("complemento") = rsTabelaEndereco.Fields("ComplEndereco_pend").Value
                            _newTelefone.Item("numero") = rsTabelaEndereco.Fields("NumEnd_pend").Value
                            _newTelefone.Item("referencia") = rsTabelaEndereco.Fields("ReferEnd_pend").Value
                            _newTelefone.Item("bairro") = rsTabelaEndereco.Fields("Bairro_pend").Value
                            _newTelefone.Item("cep") = rsTabelaEndereco.Fields("CEP_pend").Value
                            _newTelefone.Item("cidade") = rsTabelaEndereco.Fields("Cidade_pend").Value
                            _newTelefone.Item("uf") = rsTabelaEndereco.Fields("UF_pend").Value
                            dtTabelaEndereco.Rows.Add(_newTelefone)
                            rsTabelaEndereco.MoveNext()
                        Loop
                    End If

                    ' Tables are added in the order personal data, phones, addresses, and clients
                    ' see them in that order.
                    ds.Tables.Add(dtDadosPessoais)
                    ds.Tables.Add(dtDadosTelefone)
                    ds.Tables.Add(dtTabelaEndereco)
                End If

                Return RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Anonymous access lets a caller without a login reach the action and get this
        ''' controller's 401 message. When UsuarioAutenticado is non-empty, it returns 200 with no
        ''' body. Exceptions are rethrown wrapped in a new Exception whose message holds the
        ''' original text.
        ''' </summary>
        <Route("VerificaUsuarioLogado")>
        <Integracao()> <AllowAnonymous()>
        <SwaggerResponse(HttpStatusCode.OK)>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function VerificaUsuarioLogado() As IHttpActionResult
            Try
                ' IsNullOrEmpty already covers Nothing, so the separate Is Nothing test adds no
                ' case.
                If AutenticadorHandler.UsuarioAutenticado Is Nothing OrElse String.IsNullOrEmpty(AutenticadorHandler.UsuarioAutenticado) Then
                    Return ResponseHandler.NaoAutorizado("Usuário não está logado!", "")
                End If

                Return Ok()
            Catch ex As Exception
                Throw New Exception("Erro. " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Logs out through the membership provider only when the current thread's principal is
        ''' authenticated. Otherwise it returns 200 and does nothing. The provider is assigned to a
        ''' ClientFormsAuthenticationMembershipProvider variable, so a provider of another type
        ''' fails the conversion and ends in the server-error reply.
        ''' </summary>
        <Route("LogoutUsuario")>
        <Integracao()> <SwaggerResponse(HttpStatusCode.OK)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function LogoutUsuario() As IHttpActionResult
            Try

                If Thread.CurrentPrincipal.Identity.IsAuthenticated Then
                    Dim cp As MsProviders.ClientFormsAuthenticationMembershipProvider
                    cp = Membership.Provider
                    cp.Logout()
                End If
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Uses the length rule without reading the login method. Longer logins use the portal
        ''' check and the person-with-address lookup by portal login. Shorter ones use
        ''' AutenticarUsuarioMobile and the lookup by user login. The token's second argument is
        ''' always String.Empty. A failed check returns the empty DataSet, and exceptions are
        ''' rethrown with their original stack.
        ''' </summary>
        <Route("AutentificarUsuarioTitanium")>
        <AllowAnonymous()> <Integracao()> <SwaggerResponse(HttpStatusCode.OK, "token", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Login do usuário ou a senha estão incorretos.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.", GetType(ResponseHandler))>
        Public Function AutentificarUsuarioTitanium(param As AutentificarUsuarioTitaniumRequest) As IHttpActionResult
            Try
                Dim objGerPermissoes = New GerPermissoes
                Dim objGerPessoas = New GerPessoas
                Dim dsUsuario As New DataSet
                If param.usuario.Length > 8 Then
                    'autentica pelo login usuário site
                    If objGerPermissoes.AutenticarUsuarioPortalUAU(param.usuario, param.senha) Then
                        dsUsuario = MetodosGerais.RetornaDataSet(objGerPessoas.ConsultarPessoasComEnderecoPorLoginPortal(param.usuario).DefaultView, "Usuario")
                        dsUsuario.Tables(0).Columns.Add(New DataColumn("token"))

                        Dim _token As IEnumerable(Of String) = Nothing
                        ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                        Dim uToken As New Dradevio.Utils.Token()
                        Dim origem = BuscarOrigemRequisicao()
                        dsUsuario.Tables(0).Rows(0).Item("token") = uToken.CriarTokenUsuario(param.usuario, String.Empty, _token, origem)
                    End If
                Else
                    'autentica pelo login do usuário uau
                    If objGerPermissoes.AutenticarUsuarioMobile(param.usuario, param.senha) Then
                        dsUsuario = MetodosGerais.RetornaDataSet(objGerPessoas.ConsultarPessoasComEnderecoPorLoginUsuario(param.usuario).DefaultView, "Usuario")
                        dsUsuario.Tables(0).Columns.Add(New DataColumn("token"))

                        Dim _token As IEnumerable(Of String) = Nothing
                        ActionContext.Request.Headers.TryGetValues("X-INTEGRATION-Authorization", _token)
                        Dim uToken As New Dradevio.Utils.Token()
                        Dim origem = BuscarOrigemRequisicao()
                        dsUsuario.Tables(0).Rows(0).Item("token") = uToken.CriarTokenUsuario(param.usuario, String.Empty, _token, origem)
                    End If
                End If

                Return RetornaDataSetJson(dsUsuario)
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns an AuthResponse built from the user's recordset with a token set in its Usuario.
        ''' A successful login is also logged as mobile use, and the user is recorded through
        ''' GravarUsuarioMobile. The second argument to ConsultarUsuarioPorLogin is True in AD mode
        ''' and False otherwise.
        ''' </summary>
        <AllowAnonymous()>
        <Route("AutenticarUsuarioMobile")>
        Public Function AutenticarUsuarioMobile(param As AutenticarUsuarioMobileRequest) As IHttpActionResult
            Try

                Dim permissao As New GerPermissoes
                Dim seguranca = New GerSeguranca()
                Dim objGerPesssoas = New GerPessoas
                Dim objGerUsuarios = New GerUsuarios
                Dim rs As New UAUADODB.Recordset
                Dim objLogUsoSistema As New GerLogUsoSistema
                ' In AD mode no length rule applies. The password is checked with
                ' AutenticarUsuarioUAU, and a missing user record gets a bad request that mentions
                ' the AD link.
                If seguranca.ConsultarMetodoLogin = MetodoLogin.UsuarioAD Then

                    If permissao.AutenticarUsuarioUAU(param.login, param.senha) Then

                        rs = objGerUsuarios.ConsultarUsuarioPorLogin(param.login, True)

                        If rs.RecordCount = 0 Then
                            Return ResponseHandler.BadRequest("Usuário não encontrado. Autenticação de usuário via AD é necessário que o usuário Uau tenha o usuário AD vinculado. Acessar o módulo Segurança e configurar o usuário AD.", "")
                        End If

                    Else
                        Return ResponseHandler.NaoAutorizado("Usuário ou senha incorretos.", "")
                    End If

                Else
                    ' Outside AD mode, logins longer than 8 characters are refused with 401 before
                    ' any password check.
                    If param.login.Length > 8 Then
                        Return ResponseHandler.NaoAutorizado("Sem acesso", "Você não possui acesso a esse aplicativo!")
                    End If

                    If permissao.AutenticarUsuarioUAU(param.login, param.senha) Then
                        rs = objGerUsuarios.ConsultarUsuarioPorLogin(param.login, False)

                        If rs.RecordCount = 0 Then
                            Return ResponseHandler.BadRequest("Usuário não encontrado.", "")
                        End If

                    Else
                        Return ResponseHandler.NaoAutorizado("Usuário ou senha incorretos.", "")
                    End If

                End If

                Dim validador = New Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.ValidatorIntegration()
                Dim authResponse = New Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs.AuthResponse()

                'Gerar o token
                Dim uToken As New Dradevio.Utils.Token()

                'Retorna o PayLoad para o Login do Usuário
                authResponse = validador.RetornarAuthResponse(rs)

                Dim origem = BuscarOrigemRequisicao()

                ' The token is created before Sucesso is read, from the Login_usr column of the
                ' current record, and with Nothing in place of integration header values.
                authResponse.Usuario.token = uToken.CriarTokenUsuario(rs.Fields("Login_usr").Value, rs.Fields("Login_usr").Value, Nothing, origem)

                'Tratamento para caso seja logado com sucesso
                If authResponse.Sucesso Then
                    ' The usage log and GravarUsuarioMobile run only when Sucesso is True. A False
                    ' result returns 401 without writing either.
                    objLogUsoSistema.InserirLogUsoMobile(rs.Fields("Login_usr").Value, "AutenticarUsuarioMobile", "Login do usuário")
                    objGerUsuarios.GravarUsuarioMobile(rs.Fields("Login_usr").Value)

                    Return Ok(Of Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs.AuthResponse)(authResponse)
                Else
                    Return ResponseHandler.NaoAutorizado("Falha no login", "Usuário ou senha incorretos!")
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "Ocorreu um erro ao realizar a autenticação, não foi possível verificar os dados de login.")
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when loginAd maps to a user whose login equals loginUau once
        ''' surrounding spaces are trimmed, with case ignored. For example, "ABC " and "abc" match,
        ''' while "ABC" and "ABD" do not.
        ''' </summary>
        Private Function UsuarioAdVinculado(loginAd As String, loginUau As String) As Boolean
            Dim objUsuarios As Talledex.UAU.Repositorio.Usuarios = New GerUsuarios().ConsultarUsuarioPorLoginAD(loginAd)
            Return objUsuarios.RowCount > 0 AndAlso String.Equals(Trim(objUsuarios.Login_usr), Trim(loginUau), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' Has no As clause, so it returns Object. When the Referer header is present, it returns
        ''' that URL's host. Otherwise it returns the request URL's authority, which keeps a
        ''' non-default port, for example "host:8080".
        ''' </summary>
        Private Function BuscarOrigemRequisicao()
            If HttpContext.Current.Request.UrlReferrer Is Nothing Then
                Return HttpContext.Current.Request.Url.Authority
            Else
                Return HttpContext.Current.Request.UrlReferrer.Host
            End If
        End Function

    End Class

End Namespace
