' Exposes Web API actions that query, create, copy and edit system users, look up their companies,
' works and department postings, and recover login credentials for both system users and portal
' persons. Each action creates a fresh manager or integration object (GerUsuarios, GerPessoas,
' GerObras, UsuariosIntegration or CommonsIntegration) for the request and calls it once or twice.
' The result becomes an HTTP result either through Ok with the returned object, or by turning a
' recordset's DefaultView into a DataSet and serializing it with Utilitarios.RetornaDataSetJson.
' Most actions wrap the work in Try/Catch and map any exception to ResponseHandler.ServerError.
' The anonymous lookup routes pass user rows through SemSenhas so the two password columns are
' dropped before serialization. The nested RetornoMetodo class and its two enums shape the
' credential-recovery payloads, with one entry per source.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Usuarios
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Usuarios.DTOs
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils
Imports System.Net
Imports System.Web.Http
Imports System.Security.Cryptography
Imports Swashbuckle.Swagger
Imports Swashbuckle.Swagger.Annotations
Imports UAUADODB
Imports UAUApi.Models.Usuarios
Imports Dradevio.Utils
Namespace Usuarios
    ''' <summary>
    ''' Every Route below is appended to this prefix. For example, ConsultarUsuariosAtivos resolves
    ''' to api/v{version}/Usuarios/ConsultarUsuariosAtivos, with the version segment matched by the
    ''' apiVersion route constraint.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Usuarios")>
    Public Class UsuariosController
        Inherits ApiController

        ''' <summary>
        ''' Consultar todos os usuários ativos
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("ConsultarUsuariosAtivos")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Relação de usuários ativos", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarUsuariosAtivos(request As ConsultarUsuariosAtivosRequest) As IHttpActionResult
            ' A blank or missing login_usuario lists every active user; otherwise the query is
            ' narrowed to that login. Both branches answer 400 with the same "user does not exist"
            ' message when no row comes back, including the unfiltered case. A null request body
            ' throws on the property access and ends in ServerError.
            Dim gerenUsuarios As New GerUsuarios
            Dim dataSet As New DataSet()
            Try
                If String.IsNullOrEmpty(request.login_usuario) Then
                    ' The recordset's DefaultView is materialized into a DataSet. The code then
                    ' reads Tables(0), so it relies on RetornaDataSet always producing at least
                    ' one table.
                    dataSet = MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuariosAtivos().DefaultView)
                    If dataSet.Tables(0).Rows.Count = 0 Then
                        Return ResponseHandler.BadRequest("O usuário não existe!")
                    End If
                    Return Utilitarios.RetornaDataSetJson(dataSet)
                Else
                    dataSet = MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuariosAtivos(request.login_usuario).DefaultView)
                    If dataSet.Tables(0).Rows.Count = 0 Then
                        Return ResponseHandler.BadRequest("O usuário não existe!")
                    End If
                    Return Utilitarios.RetornaDataSetJson(dataSet)

                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' Only the local reference is cleared here; nothing is disposed. The manager is
                ' released like any other unreferenced object.
                If (Not gerenUsuarios Is Nothing) Then
                    gerenUsuarios = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Consultar todos os grupos de usuários ou consultar grupo por nome
        ''' </summary>
        ''' <returns></returns>
        <Route("ConsultarGruposDeUsuario")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Grupos de usuário", Nothing)>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarGruposDeUsuario() As IHttpActionResult
            Try
                Dim gerUsuarios As New GerUsuarios
                Dim grupos As New GruposDeUsuario

                ' The second argument names the resulting table "GruposDeUsuario", which carries
                ' into the JSON produced by RetornaDataSetJson.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerUsuarios.ConsultarTodosGruposDeUsuarios.DefaultView, "GruposDeUsuario"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("StatusUsuario")>
        <AllowAnonymous>
        Public Function StatusUsuario(request As StatusUsuarioRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Try
                ' Anonymous route that wraps whatever GerUsuarios.StatusUsuario returns for the
                ' given user in a 200 response.
                Return Ok(gerenUsuarios.StatusUsuario(request.usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                If (Not gerenUsuarios Is Nothing) Then
                    gerenUsuarios = Nothing
                End If

            End Try
        End Function

        <Route("ConsultarEmailRoot")>
        <AllowAnonymous>
        Public Function ConsultarEmailRoot(request As ConsultarEmailRootRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Dim usuario As New Talledex.UAU.Repositorio.Usuarios
            Try
                ' Looks the user up by login key and returns the whole user row, minus Senha_usr
                ' and SenhaSiteuau_usr. SemSenhas throws if either column is missing from the
                ' result, and the Catch then turns that into ServerError.
                Return Utilitarios.RetornaDataSetJson(SemSenhas(MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuarioPorChave(request.login).DefaultView)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            Finally
                gerenUsuarios = Nothing
            End Try
        End Function
        ''' <summary>
        '''  Gravar um registro na entidade de usuarios
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("GravarUsuario")>
        Public Function GravarUsuario(request As GravarUsuarioRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Try
                ' The domain Usuario is built field by field instead of converted in one go. Only
                ' UsrInfo goes through ConvertModelOrInfo; the origin login and the Copia* flags
                ' that choose what to copy from LoginUsrOrigem are copied as they arrive.
                Dim usuario As New Talledex.UAU.Comp.Usuario.Usuario
                usuario.UsrInfo = Utilitarios.ConvertModelOrInfo(Of UsuariosInfo)(request.usr.UsrInfo)
                usuario.LoginUsrOrigem = request.usr.LoginUsrOrigem
                usuario.CopiaLotacaoDepartamento = request.usr.CopiaLotacaoDepartamento
                usuario.CopiaPermissaoUsuario = request.usr.CopiaPermissaoUsuario
                usuario.CopiaConfiguracaoUsuario = request.usr.CopiaConfiguracaoUsuario
                usuario.CopiaPermissaoPorObra = request.usr.CopiaPermissaoPorObra
                usuario.CopiaValoresAlcada = request.usr.CopiaValoresAlcada
                usuario.CopiaPermissaoBanco = request.usr.CopiaPermissaoBanco
                usuario.CopiaEstruturaCons = request.usr.CopiaEstruturaCons
                usuario.CopiaECommerce = request.usr.CopiaECommerce
                usuario.CopiaPerfil = request.usr.CopiaPerfil
                usuario.Departamento = request.usr.Departamento
                usuario.MarcouInativarUsuario = request.usr.MarcouInativarUsuario
                usuario.EmailOriginal = request.usr.EmailOriginal
                usuario.CopiaGrupoDoUsuario = request.usr.CopiaGrupoDoUsuario

                ' tipo_acao is passed through untouched to select the write GerUsuarios performs.
                ' The manager's return value becomes the 200 body.
                Return Ok(gerenUsuarios.GravarUsuario(request.tipo_acao, usuario))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("CopiarPerfilDeOutroUsuario")>
        Public Function CopiarPerfilDeOutroUsuario(request As CopiarPerfilDeOutroUsuarioRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Dim info As New UsuariosInfo
            Dim usuario As New Talledex.UAU.Comp.Usuario.Usuario
            Try
                ' The whole request model is converted first. UsrInfo is then converted on its own
                ' and assigned afterwards, so it replaces whatever the outer conversion left in
                ' that property.
                usuario = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.Usuario.Usuario)(request.usr)
                usuario.UsrInfo = Utilitarios.ConvertModelOrInfo(Of UsuariosInfo)(request.usr.UsrInfo)

                Return Ok(gerenUsuarios.CopiarPerfilDeOutroUsuario(usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        '''  recuperar usuario e senha, por login ou chave
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("RecuperarUsuarioSenhaPorLogin")>
        <AllowAnonymous>
        Public Function RecuperarUsuarioSenhaPorLogin(request As RecuperarUsuarioSenhaPorLoginRequest) As IHttpActionResult
            Try
                ' Login length chooses the source. Up to 8 characters is treated as a system login
                ' in the user table (e.g. "ADMIN", 5 chars). Anything longer is treated as a
                ' portal login in the person table (e.g. a 12-character login). A null login
                ' throws here and ends in ServerError.
                If request.login.Length <= 8 Then
                    Dim gerenUsuarios As New GerUsuarios
                    Dim usuario As New Talledex.UAU.Repositorio.Usuarios()
                    Dim retornoValida As New RetornoMetodo
                    Dim _email As String
                    usuario = gerenUsuarios.ConsultarUsuarioPorChave(request.login)

                    ' An empty recordset means no such login. The failure is reported inside the
                    ' payload while the HTTP status stays 200.
                    If usuario.RowCount <= 0 Then
                        retornoValida.Operacao = RecuperaDados.Uau
                        retornoValida.Status = StatusRetorno.Falha
                        retornoValida.Mensagem = "Login inválido"
                    Else
                        _email = usuario.Email_usr
                        ' A user without a stored email cannot receive recovered credentials, so
                        ' this is reported as a failure with a contact message.
                        If _email = "" Then
                            retornoValida.Operacao = RecuperaDados.Uau
                            retornoValida.Status = StatusRetorno.Falha
                            retornoValida.Mensagem = "O login informado não possui email cadastrado no sistema, entre em contato conosco para atualizar seus dados."
                        Else
                            retornoValida.Operacao = RecuperaDados.Uau
                            retornoValida.Status = StatusRetorno.Sucesso
                            retornoValida.Mensagem = "Acesso permitido"
                            retornoValida.Email = _email
                            ' On success the login is returned encrypted with clsCrypto.Encriptar
                            ' rather than in plain form.
                            retornoValida.Usuario = clsCrypto.Encriptar(usuario.Login_usr)
                            ' The stored password is first decoded from the system's own format
                            ' with DescriptografarSenhaUAU. The next line re-encrypts it with
                            ' clsCrypto, so the response carries it in clsCrypto form, matching
                            ' the encrypted login above.
                            retornoValida.Senha = Criptografia.DescriptografarSenhaUAU(usuario.Senha_usr)
                            retornoValida.Senha = clsCrypto.Encriptar(retornoValida.Senha)
                            ' UsuarioAD is filled only in this system-user success case; the
                            ' portal branch and the email route never set it.
                            retornoValida.UsuarioAD = usuario.UsuarioAD_usr
                            retornoValida.Email = _email
                        End If
                    End If

                    ' Success and failure both return 200. Callers must inspect Status and
                    ' Mensagem to tell them apart.
                    Return Ok(retornoValida)

                Else
                    ' Login portal
                    Dim gerPessoas As New GerPessoas()
                    Dim pessoa As Talledex.UAU.Repositorio.Pessoas
                    Dim retornoValida As New RetornoMetodo
                    Dim _email As String
                    ' Portal branch: the login is looked up in the person table through GerPessoas
                    ' instead of the user table.
                    pessoa = gerPessoas.ConsultarPessoasPorLoginPortal(request.login)

                    If pessoa.RowCount <= 0 Then

                        retornoValida.Operacao = RecuperaDados.Portal
                        retornoValida.Status = StatusRetorno.Falha
                        retornoValida.Mensagem = "Login inválido"
                        ' Portal failures explicitly set Usuario and Senha to empty strings.
                        ' System-user failures leave them at their default value.
                        retornoValida.Usuario = String.Empty
                        retornoValida.Senha = String.Empty
                    Else
                        _email = pessoa.Email_pes

                        If _email = "" Then
                            retornoValida.Operacao = RecuperaDados.Portal
                            retornoValida.Status = StatusRetorno.Falha
                            retornoValida.Mensagem = "O login informado não possui email cadastrado no sistema, entre em contato conosco para atualizar seus dados."
                            retornoValida.Usuario = String.Empty
                            retornoValida.Senha = String.Empty
                        Else
                            retornoValida.Operacao = RecuperaDados.Portal
                            retornoValida.Status = StatusRetorno.Sucesso
                            retornoValida.Mensagem = "Acesso permitido"
                            retornoValida.Usuario = clsCrypto.Encriptar(pessoa.Login_pes)
                            ' The portal password is copied exactly as stored, with no decrypt and
                            ' re-encrypt step like the system-user branch uses. Only the login is
                            ' passed through clsCrypto.
                            retornoValida.Senha = pessoa.Senha_pes
                            retornoValida.Email = _email
                        End If

                    End If

                    Return Ok(retornoValida)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("RecuperarUsuarioSenhaPorEmail")>
        <AllowAnonymous>
        Public Function RecuperarUsuarioSenhaPorEmail(request As RecuperarUsuarioSenhaPorEmailRequest) As IHttpActionResult
            ' Always answers with a two-entry list when no exception occurs. The first entry
            ' describes the email in the system user table (Uau) and the second describes it in
            ' the portal person table (Portal), and each branch below adds exactly one entry.
            Try
                Dim retorno As New List(Of RetornoMetodo)

                Dim gerenUsuarios As New GerUsuarios()
                Dim gerPessoas As New GerPessoas()
                Dim repUsuarios As New Talledex.UAU.Repositorio.Usuarios()
                Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas()
                Dim retornoValida As RetornoMetodo

                ' Both existence checks run up front, so the email is always looked up in both
                ' sources even if the first one already matches.
                Dim _existEmailUsuarios As Boolean = gerenUsuarios.EmailEstaCadastrado(request.email)
                Dim _existEmailPessoas As Boolean = gerPessoas.EmailEstaCadastrado(request.email)

                ' Login UAU
                retornoValida = New RetornoMetodo

                If _existEmailUsuarios = True Then

                    repUsuarios = gerenUsuarios.ConsultarUsuarioPorEmail(request.email)

                    ' More than one user sharing the email is refused, since the code cannot tell
                    ' which account to recover. Any other count is treated as a single match and
                    ' its credentials are returned.
                    If repUsuarios.RowCount > 1 Then
                        retornoValida.Operacao = RecuperaDados.Uau
                        retornoValida.Status = StatusRetorno.Falha
                        retornoValida.Mensagem = "O email informado esta duplicado no sistema UAU, entre em contato conosco para recuperação da senha."
                        retorno.Add(retornoValida)
                    Else
                        retornoValida.Operacao = RecuperaDados.Uau
                        retornoValida.Status = StatusRetorno.Sucesso
                        retornoValida.Email = request.email
                        retornoValida.Usuario = clsCrypto.Encriptar(repUsuarios.Login_usr)

                        ' Same treatment as the login route: decode the stored password, then
                        ' re-encrypt it with clsCrypto before sending.
                        retornoValida.Senha = Criptografia.DescriptografarSenhaUAU(repUsuarios.Senha_usr)
                        retornoValida.Senha = clsCrypto.Encriptar(retornoValida.Senha)

                        retornoValida.Mensagem = String.Empty
                        retorno.Add(retornoValida)
                    End If
                Else
                    retornoValida.Operacao = RecuperaDados.Uau
                    retornoValida.Status = StatusRetorno.Falha
                    retornoValida.Mensagem = "O email não esta cadastrado!"
                    retorno.Add(retornoValida)
                End If

                ' A new instance is needed here because the list holds references. Reusing the
                ' first object would overwrite the Uau entry already added with the Portal values.
                retornoValida = New RetornoMetodo

                If _existEmailPessoas = True Then
                    repPessoas = gerPessoas.ConsultarPessoaPorEmail(request.email)

                    ' Zero rows and several rows are both failures, told apart only by the message
                    ' below. Because Or does not short-circuit, both comparisons are always
                    ' evaluated.
                    If repPessoas.RowCount <= 0 Or repPessoas.RowCount > 1 Then
                        With retornoValida
                            .Operacao = RecuperaDados.Portal
                            .Status = StatusRetorno.Falha
                            If repPessoas.RowCount <= 0 Then
                                .Mensagem = "O email não esta cadastrado."
                            Else
                                .Mensagem = "O email informado esta duplicado no UAU Web, entre em contato conosco para recuperação da senha."
                            End If
                        End With

                        retorno.Add(retornoValida)
                    Else
                        retornoValida.Operacao = RecuperaDados.Portal
                        retornoValida.Status = StatusRetorno.Sucesso
                        retornoValida.Email = request.email
                        retornoValida.Usuario = clsCrypto.Encriptar(repPessoas.Login_pes)
                        ' As in the login route, the portal password is returned as stored and
                        ' only the login is encrypted.
                        retornoValida.Senha = repPessoas.Senha_pes
                        retornoValida.Mensagem = String.Empty

                        retorno.Add(retornoValida)
                    End If
                Else
                    retornoValida.Operacao = RecuperaDados.Portal
                    retornoValida.Status = StatusRetorno.Falha
                    retornoValida.Mensagem = "O email não esta cadastrado!"
                    retorno.Add(retornoValida)
                End If

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Consultar todos os usuários ou consultar usuário por nome, login, grupo e status
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("ConsultarUsuariosComFiltro")>
        Public Function ConsultarUsuariosComFiltro(request As ConsultarUsuariosComFiltroRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Try
                ' The four filter values go straight to the manager, which decides how blank
                ' values behave; no checks happen here.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuariosComFiltro(request.login, request.nome, request.grupo, request.status).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' compara os usuarios fornecidos e retorna os usuarios que tem permissao de copiar perfil
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("ConsultarUsuariosPermissaoCopiaDePerfil")>
        Public Function ConsultarUsuariosPermissaoCopiaDePerfil(request As ConsultarUsuariosPermissaoCopiaDePerfilRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Try
                ' The manager's result is handed to RetornaDataSet directly rather than through
                ' DefaultView, unlike the other DataSet-based actions in this controller.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuariosPermissaoCopiaDePerfil(request.login)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("VerificaPermissaoModuloSeguranca")>
        Public Function VerificaPermissaoModuloSeguranca(request As VerificaPermissaoModuloSegurancaRequest) As IHttpActionResult
            Dim gerenUsuarios As New GerUsuarios
            Try
                ' Returns whatever PossuiPermissaoSeguranca reports for the login, wrapped in a
                ' 200 response.
                Return Ok(gerenUsuarios.PossuiPermissaoSeguranca(request.login))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Altera a data/hora de ultimo login do usuário
        ''' </summary>
        ''' <returns></returns>
        <Route("AlterarDtHrLoginUsr")>
        Public Function AlterarDtHrLoginUsr(request As AlterarDtHrLoginUsrRequest) As IHttpActionResult
            ' No Try/Catch here, so an exception from the update goes to the Web API pipeline
            ' instead of through ResponseHandler.ServerError. On success the body is empty.
            Dim gerenUsuarios As New GerUsuarios
            gerenUsuarios.AlterarDtHrLoginUsr(request.login_usuario)
            Return Ok()
        End Function

        ''' <summary>
        ''' Consultar um usuário pelo Login
        ''' </summary>
        ''' <returns></returns>
        <Route("ConsultaUsuarioPeloLogin")>
        <AllowAnonymous>
        Public Function ConsultaUsuarioPeloLogin(request As ConsultaUsuarioPeloLoginRequest) As IHttpActionResult
            Try
                Dim gerenUsuarios As New GerUsuarios
                Dim _recordset As New Recordset()
                ' Anonymous lookup by login key. The user row is returned with both password
                ' columns removed by SemSenhas before serialization.
                Return Utilitarios.RetornaDataSetJson(SemSenhas(MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuarioPorChave(request.login).DefaultView)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("ConsultarUsuarioPorLoginAD")>
        <AllowAnonymous>
        Public Function ConsultarUsuarioPorLoginAD(request As ConsultarUsuarioPorLoginADRequest) As IHttpActionResult
            Try
                Dim gerenUsuarios As New GerUsuarios
                Dim _recordset As New Recordset()
                ' Same as the previous lookup, but keyed on the directory login field
                ' loginusuarioa_d. Password columns are removed before the row is serialized.
                Return Utilitarios.RetornaDataSetJson(SemSenhas(MetodosGerais.RetornaDataSet(gerenUsuarios.ConsultarUsuarioPorLoginAD(request.loginusuarioa_d).DefaultView)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Consultar os departamentos e cargos do usuário
        ''' </summary>
        ''' <returns></returns>
        <Route("ConsultarDepartamentosECargosPorUsuario")>
        Public Function ConsultarDepartamentosECargosPorUsuario(request As ConsultarDepartamentosECargosPorUsuarioRequest) As IHttpActionResult
            Try
                Dim gerenUsuarios As New GerUsuarios
                ' The manager result exposes GetDataSet itself, so no DefaultView conversion
                ' through MetodosGerais is needed.
                Return Utilitarios.RetornaDataSetJson(gerenUsuarios.ConsultarDepartamentosECargosPorUsuario(request.usuario).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna todos as empresas e Obras que o usuário está relacionado.
        ''' </summary>
        ''' <returns></returns>
        <Route("ConsultarEmpresasObrasDoUsuario")>
        Public Function ConsultarEmpresasObrasDoUsuario(request As ConsultarEmpresasObrasDoUsuarioRequest) As IHttpActionResult
            Dim _gerObras As New GerObras
            Dim _recObraEmpresas As New Obras
            Try
                ' Relies on GerObras rather than GerUsuarios; the recordset's own GetDataSet
                ' output is serialized directly.
                Return Utilitarios.RetornaDataSetJson(_gerObras.ConsultarObrasEmpresasPorUsuario(request.usuario, 0).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Retorna as empresas que um usuário tem referencia
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("ConsultarEmpresasDoUsuario")>
        Public Function ConsultarEmpresasDoUsuario(request As ConsultarEmpresasDoUsuarioRequest) As IHttpActionResult

            Dim _gerObras As New GerObras
            Dim _recObraEmpresas As New Obras
            Try
                ' Same pattern as the previous action, limited to the companies linked to the
                ' user.
                Return Utilitarios.RetornaDataSetJson(_gerObras.ConsultarEmpresasDoUsuario(request.usuario).GetDataSet())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("ValidarDepartamentoCargoExisteLotacaoUsuario")>
        Public Function ValidarDepartamentoCargoExisteLotacaoUsuario(request As ValidarDepartamentoCargoExisteLotacaoUsuarioRequest) As IHttpActionResult
            Dim _gerObras As New GerUsuarios
            Dim _recObraEmpresas As New Obras
            Try
                ' Only the Sucesso flag of the validation result is returned, so callers get a
                ' bare boolean-like value and no message.
                Return Ok(_gerObras.ValidarDepartamentoCargoExisteLotacaoUsuario(request.usuario, request.departamento, request.cargo).Sucesso)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna a lotação do usuário
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("RetornarLotacaoUsuario")>
        Public Function RetornarLotacaoUsuario(request As ConsultarDepartamentosECargosPorUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' UsuariosIntegration returns a typed object that Ok serializes directly, instead
                ' of going through a DataSet.
                Return Ok(_integration.GetLotacaoUsuario(request.usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("RetornarEmpresasObrasUsuario")>
        Public Function RetornarEmpresasObrasUsuario(request As ConsultarEmpresasObrasDoUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Typed counterpart of ConsultarEmpresasObrasDoUsuario, answered by the
                ' integration layer.
                Return Ok(_integration.GetEmpresasObrasUsuario(request.usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Retorna as empresas que o usuário tem relacionado.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("RetornarEmpresasUsuario")>
        Public Function RetornarEmpresasUsuario(request As ConsultarEmpresasDoUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Typed counterpart of ConsultarEmpresasDoUsuario, answered by the integration
                ' layer.
                Return Ok(_integration.GetEmpresasUsuario(request.usuario))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ListarEmpresasObrasPorUsuario")>
        Public Function ListarEmpresasObrasPorUsuario(request As ConsultarEmpresasObrasDoUsuarioPaginadaRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Page 0 means "no paging". Any non-zero page goes to the paged integration call
                ' with the final argument fixed to False. With Page = 0 the request is redirected
                ' to SelecionarTodasEmpresasObrasPorUsuario and PageSize is ignored, e.g. Page 0
                ' with PageSize 20 still returns every matching row.
                If Not request.Page = 0 Then
                    Return Ok(_integration.ListarEmpresasObrasPorUsuario(request.Empresa, request.Obra, request.Uf, request.Page, request.PageSize, request.Usuario, False))
                Else
                    ' Field names differ between the two request models (Usuario vs usuario, Uf vs
                    ' UF), so each filter is copied across by hand.
                    Dim SelecionarTodasRequest As New Models.Usuarios.SelecionarTodasEmpresasObrasPorUsuarioRequest
                    SelecionarTodasRequest.usuario = request.Usuario
                    SelecionarTodasRequest.Empresa = request.Empresa
                    SelecionarTodasRequest.Obra = request.Obra
                    SelecionarTodasRequest.UF = request.Uf
                    Return SelecionarTodasEmpresasObrasPorUsuario(SelecionarTodasRequest)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna as empresas e obras que um usuário tem relacionado na GERUSU005
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("SelecionarTodasEmpresasObrasPorUsuario")>
        Public Function SelecionarTodasEmpresasObrasPorUsuario(request As SelecionarTodasEmpresasObrasPorUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New CommonsIntegration
                Dim listaPrevia As New List(Of EmpresaObraDTO)
                Dim listaReal As New List(Of EmpresaObraDTO)
                ' The user's full company/work list is loaded first and all filtering below
                ' happens in memory.
                listaPrevia = _integration.ConsultarEmpresaObraUsuario(request.usuario)

                Dim requestEmpresaLower As String
                Dim requestObraLower As String
                Dim requestUFLower As String

                ' A missing filter becomes "", and String.Contains("") is true. An absent Empresa
                ' or Obra therefore matches every row, and an absent UF is also let through
                ' explicitly in the condition below.
                If IsNothing(request.Empresa) Then
                    requestEmpresaLower = ""
                Else
                    requestEmpresaLower = request.Empresa.ToLower
                End If
                If IsNothing(request.Obra) Then
                    requestObraLower = ""
                Else
                    requestObraLower = request.Obra.ToLower
                End If
                If IsNothing(request.UF) Then
                    requestUFLower = ""
                Else
                    requestUFLower = request.UF.ToLower
                End If

                For Each empresaObra As EmpresaObraDTO In listaPrevia
                    ' Company and work filters match by case-insensitive substring on either the
                    ' code or the description; UF must match exactly, ignoring case, unless blank.
                    ' For example, Empresa "12" keeps company code 112 or any company whose
                    ' description contains "12", and UF "sp" keeps "SP" but not "SPX". Since
                    ' And/Or do not short-circuit, every operand is evaluated, so a null
                    ' description throws even when the code already matched.
                    If (empresaObra.Codigo_emp.ToString.ToLower.Contains(requestEmpresaLower) Or empresaObra.Desc_emp.ToLower.Contains(requestEmpresaLower)) And (empresaObra.Cod_obr.ToLower.Contains(requestObraLower) Or empresaObra.Descr_obr.ToLower.Contains(requestObraLower)) And (LCase(empresaObra.Uf_obr) = requestUFLower Or requestUFLower = "") Then
                        listaReal.Add(empresaObra)
                    End If
                Next
                ' Each kept row is projected to an anonymous object with only company code,
                ' company description, work code and work description. Uf_obr and the DTO's other
                ' fields are dropped from the response.
                Return Ok(listaReal.Select(Function(x) New With {x.Codigo_emp, x.Desc_emp, x.Cod_obr, x.Descr_obr}).ToList)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("ConsultarUsuariosPorProgramaPermissao")>
        Public Function ConsultarUsuariosPorProgramaPermissao(request As ConsultarUsuariosPorProgramaPermissaoRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Program, access, company and work are passed straight to the integration layer,
                ' which answers with the users matching that permission.
                Return Ok(_integration.ConsultaUsuariosProgramaPermissao(request.programa, request.acesso, request.empresa, request.obra))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("ListarUsuarios")>
        Public Function ListarUsuarios(request As ListarUsuariosRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Paging values go through unchanged. Any interpretation of Page 0 is left to the
                ' integration layer, unlike ListarEmpresasObrasPorUsuario.
                Return Ok(_integration.ListarUsuarios(request.usuario, request.searchText, request.Page, request.pageSize))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ListarPessoas")>
        Public Function ListarPessoas(request As ListarUsuariosRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Same request model as ListarUsuarios, but the search runs over persons instead
                ' of users.
                Return Ok(_integration.ListarPessoas(request.usuario, request.searchText, request.Page, request.pageSize))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ListarGrupos")>
        Public Function ListarGrupos(request As ListarUsuariosRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                ' Only the search text and paging are used; request.usuario is not passed for
                ' groups.
                Return Ok(_integration.ListarGrupos(request.searchText, request.Page, request.pageSize))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornaUsuario")>
        Public Function RetornaUsuario(request As RetornaUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration
                Dim _resp As New RetornaUsuarioResponse
                ' Two separate lookups fill the response: the requested user's data, and whether
                ' the logged-in user (a different field) may edit it.
                _resp.Usuario = _integration.RetornaUsuario(request.usuario)
                _resp.permissaoEdit = _integration.PermissaoEditar(request.usuarioLogado)

                Return Ok(_resp)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("editarUsuario")>
        Public Function editarUsuario(request As editarUsuarioRequest) As IHttpActionResult
            Try
                Dim _integration As New UsuariosIntegration

                ' editarUsuario signals success with an empty string. Any other text is an error
                ' message returned as 400.
                Dim ret As String = _integration.editarUsuario(request.Login, request.Nome, request.Grupo, request.Pessoa, request.Email, request.Status, request.UsarSeguranca)


                If ret = "" Then
                    ' On success the freshly saved user is read back and returned, so the caller
                    ' sees the stored values rather than an echo of the request.
                    Return Ok(_integration.RetornaUsuario(request.Login))
                Else
                    Return BadRequest(ret)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Tira as senhas do usuário (do sistema e do site) do que as rotas abertas antes do login devolvem
        ''' </summary>
        Private Function SemSenhas(dataSet As DataSet) As DataSet
            ' Mutates and returns the same DataSet instance, working only on the first table.
            ' DataColumnCollection.Remove throws ArgumentException if a column is missing, which
            ' callers' Catch blocks turn into ServerError.
            dataSet.Tables(0).Columns.Remove("Senha_usr")
            dataSet.Tables(0).Columns.Remove("SenhaSiteuau_usr")
            Return dataSet
        End Function

        ''' <summary>
        ''' Payload for the credential-recovery routes. Operacao tells which source the entry
        ''' describes, Status and Mensagem carry the outcome, and Usuario and Senha hold
        ''' clsCrypto-encrypted values on system-user success.
        ''' </summary>
        Public Class RetornoMetodo
            Public Property Operacao As RecuperaDados
            Public Property Status As StatusRetorno
            Public Property Mensagem As String
            Public Property Usuario As String
            Public Property Senha As String
            Public Property Email As String
            Public Property InfoUsuario As UsuariosInfo
            Public Property UsuarioAD As String
        End Class

        ''' <summary>
        ''' Identifies the source of a recovery entry: Uau for the system user table read through
        ''' GerUsuarios, Portal for the person table read through GerPessoas.
        ''' </summary>
        Public Enum RecuperaDados

            Uau = 0

            Portal = 1

        End Enum

        ''' <summary>
        ''' Outcome of a recovery entry. It is the only success indicator, since these routes return
        ''' HTTP 200 for both values.
        ''' </summary>
        Public Enum StatusRetorno

            Falha = 0

            Sucesso = 1

        End Enum
    End Class
End Namespace
