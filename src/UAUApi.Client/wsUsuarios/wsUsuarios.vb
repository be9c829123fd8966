' Wraps the user-administration routes of a web API as blocking client calls, with one method per
' route. Each method runs the same sequence on this instance. It sets the inherited Resource to a
' route under "Usuarios", attaches a request model as the JSON body with AddJsonBody
' (ConsultarGruposDeUsuario is the only one that sends none), runs req.Execute(Me), and then turns
' the response into a result. Only HTTP 200 counts as success; any other status is turned into an
' exception by WebApiException.CriarException and thrown. A successful body becomes a typed value
' through Newtonsoft.Json, a DataSet through JsonConvertCustom.DeserializeDataSet, or, for the
' Retornar and Listar methods, the raw JSON string left for the caller to parse.
Imports System.Net
Imports UAUApi.Models
Imports System.Data

Namespace wsUsuarios
''' <summary>
''' The route and the body are set as state on this object right before each execute, so the route
''' that req.Execute sees is whichever method last assigned Resource here.
''' </summary>
Public Class wsUsuarios
    Inherits UAUApiServRequest


    ''' <summary>
    ''' Server address and token are not kept in this class; both go straight to the base request
    ''' type, whose Resource, AddJsonBody and req members every method below relies on.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub
    ''' <summary>
    ''' Informar se o status do usuário
    ''' </summary>
    Public Function StatusUsuario(ByVal strUsuario As String) As Usuarios.EnumStatusUsuario

        ' The result is assigned only on the 200 path and every other path throws, so the Return
        ' is reached only after a successful parse. Newtonsoft maps a numeric body onto the enum
        ' member with that value, so a body of 1 yields the member whose value is 1.
        Dim strResult As Usuarios.EnumStatusUsuario
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\StatusUsuario"
            Dim request = New Usuarios.StatusUsuarioRequest
            request.usuario = strUsuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            ' A 201 or 204 is not treated as success; it takes the exception branch just like a
            ' 404 or 500.
            If resp.StatusCode = HttpStatusCode.OK Then
                strResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Usuarios.EnumStatusUsuario)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its stack trace intact.
            ' Callers therefore see either the WebApiException built for a non-200 response or the
            ' original transport or parse error.
            Throw
        End Try

        Return strResult
    End Function
    ''' <summary>
    ''' Consultar email do login Root
    ''' </summary>
    Public Function ConsultarEmailRoot(ByVal login As String) As DataSet

        ' The shape of the DataSet comes entirely from the server's JSON as read by
        ' JsonConvertCustom.DeserializeDataSet. No table or column layout is declared on this
        ' side.
        Dim dsEmailRoot As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarEmailRoot"
            Dim request = New Usuarios.ConsultarEmailRootRequest
            request.login = login
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                dsEmailRoot = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return dsEmailRoot
    End Function
    ''' <summary>
    ''' Gravar dados do usuário sendo uma Inclusão ou Alteração
    ''' </summary>
    Public Function GravarUsuario(ByVal tipoAcao As Usuarios.AcaoRegistro, ByVal usr As Usuarios.Usuario) As ResultadoExecucaoUsuario

        Dim resApi As ResultadoExecucaoUsuario
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            ' Insertion and update share this one route; the choice between them travels in
            ' tipo_acao inside the same body as the user data, not in a separate endpoint.
            Resource = "Usuarios\GravarUsuario"
            Dim request = New Usuarios.GravarUsuarioRequest
            request.tipo_acao = tipoAcao
            request.usr = usr
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The parsed ResultadoExecucaoUsuario is returned without being inspected, so an
                ' error the server reports inside a 200 body reaches the caller as an ordinary
                ' return value.
                resApi = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResultadoExecucaoUsuario)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return resApi
    End Function
    ''' <summary>
    ''' Replica Perfil de Acesso de Outro Usuário
    ''' </summary>
    Public Function CopiarPerfilDeOutroUsuario(ByVal usr As Usuarios.Usuario) As ResultadoExecucaoUsuario

        Dim resApi As ResultadoExecucaoUsuario
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\CopiarPerfilDeOutroUsuario"
            Dim request = New Usuarios.CopiarPerfilDeOutroUsuarioRequest
            ' Only the Usuario object goes into the body. Any reference to the user whose profile
            ' is copied must already be carried inside usr, since no other argument reaches the
            ' request.
            request.usr = usr
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                resApi = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResultadoExecucaoUsuario)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return resApi
    End Function

    Public Function RecuperarUsuarioSenhaPorLogin(ByVal login As String) As Usuarios.RetornoMetodo
        ' Returns a single RetornoMetodo, unlike the e-mail variant below, which expects a JSON
        ' array because one address may match several logins.
        Dim reqResult As Usuarios.RetornoMetodo
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\RecuperarUsuarioSenhaPorLogin"
            Dim request = New Usuarios.RecuperarUsuarioSenhaPorLoginRequest
            request.login = login
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                reqResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Usuarios.RetornoMetodo)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return reqResult
    End Function
    ''' <summary>
    ''' Criar para montar Grid de grupos
    ''' </summary>
    Public Function ConsultarGruposDeUsuario() As DataSet
        Dim resCons As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            ' No AddJsonBody call happens before execute, so this request carries the route and
            ' nothing else that this class supplies.
            Resource = "Usuarios\ConsultarGruposDeUsuario"
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                resCons = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return resCons
    End Function

    ''' <summary>
    ''' Recuperar Usuario e Senha pelo Email
    ''' </summary>
    Public Function RecuperarUsuarioSenhaPorEmail(ByVal email As String) As Usuarios.RetornoMetodo()
        Dim reqResult As Usuarios.RetornoMetodo()
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\RecuperarUsuarioSenhaPorEmail"
            Dim request = New Usuarios.RecuperarUsuarioSenhaPorEmailRequest
            request.email = email
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body is read as an array. An empty JSON array gives a zero-length array, and
                ' a JSON null gives Nothing, which is returned as is.
                reqResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Usuarios.RetornoMetodo())(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return reqResult
    End Function

    ''' <summary>
    ''' Consultar usuarios ativos
    ''' </summary>
    Public Function ConsultarUsuariosAtivos(ByVal loginUsuario As String) As DataSet

        Dim reqResult As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarUsuariosAtivos"
            Dim request = New Usuarios.ConsultarUsuariosAtivosRequest
            ' The login goes under the field login_usuario, not login as in most other requests
            ' here, so renaming either side breaks the match with the request model.
            request.login_usuario = loginUsuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                reqResult = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return reqResult
    End Function

    ''' <summary>
    ''' Consultar usuarios com filtro
    ''' </summary>
    Public Function ConsultarUsuariosComFiltro(ByVal login As String, ByVal nome As String, ByVal grupo As String, ByVal status As Integer) As DataSet

        Dim reqResult As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarUsuariosComFiltro"
            Dim request = New Usuarios.ConsultarUsuariosComFiltroRequest
            request.login = login
            request.nome = nome
            request.grupo = grupo
            ' status is sent as a plain Integer, not as EnumStatusUsuario, so any number is passed
            ' through unchecked. The three strings are copied as given, Nothing included, leaving
            ' filtering rules to the server.
            request.status = status
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                reqResult = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return reqResult
    End Function

    ''' <summary>
    ''' Consultar usuarios que podem copiar perfil
    ''' </summary>
    Public Function ConsultarUsuariosPermissaoCopiaDePerfil(ByVal login As String) As DataSet

        Dim reqResult As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            ' Uses the same single-login body shape as the other login queries. Only the route and
            ' the request model type set it apart.
            Resource = "Usuarios\ConsultarUsuariosPermissaoCopiaDePerfil"
            Dim request = New Usuarios.ConsultarUsuariosPermissaoCopiaDePerfilRequest
            request.login = login
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                reqResult = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return reqResult
    End Function

    ''' <summary>
    ''' Verificar permissão modulo de seguranca
    ''' </summary>
    Public Function VerificaPermissaoModuloSeguranca(ByVal login As String) As Boolean

        Dim usuarioComPermissao As Boolean
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\VerificaPermissaoModuloSeguranca"
            Dim request = New Usuarios.VerificaPermissaoModuloSegurancaRequest
            request.login = login
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body must be a JSON boolean: true gives True and false gives False. Any
                ' other text makes DeserializeObject throw, and that error reaches the caller
                ' through the rethrow.
                usuarioComPermissao = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return usuarioComPermissao
    End Function

    ''' <summary>
    ''' Atualizar hora e data dum login de usuário
    ''' </summary>
    Public Sub AlterarDtHrLoginUsr(ByVal loginUsuario As String)
        ' The response content is never read; returning without an exception is the only signal
        ' that the update was accepted.
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\AlterarDtHrLoginUsr"
            Dim request = New Usuarios.AlterarDtHrLoginUsrRequest
            request.login_usuario = loginUsuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If resp.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta usuário pelo login
    ''' </summary>
    ''' <returns>Retorna dataset com os dados do usuário, ou caso não encontre nada, o dataset estará vazio.</returns>
    Public Function ConsultaUsuarioPeloLogin(ByVal login As String) As DataSet

        ' As in ConsultarEmailRoot, the DataSet returned comes straight from the helper, with no
        ' check on tables or row count before it is handed back.
        Dim usuario As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultaUsuarioPeloLogin"
            Dim request = New Usuarios.ConsultaUsuarioPeloLoginRequest
            request.login = login
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                usuario = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return usuario
    End Function

    ''' <summary>
    ''' Consulta usuário pelo login AD
    ''' </summary>
    ''' <returns>Retorna dataset com os dados do usuário, ou caso não encontre nada, o dataset estará vazio.</returns>
    Public Function ConsultarUsuarioPorLoginAD(ByVal LoginUsuarioAD As String) As DataSet

        Dim usuario As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarUsuarioPorLoginAD"
            Dim request = New Usuarios.ConsultarUsuarioPorLoginADRequest
            ' The AD login is placed in the field loginusuarioa_d of its own request type; apart
            ' from that field and the route, the flow matches ConsultaUsuarioPeloLogin.
            request.loginusuarioa_d = LoginUsuarioAD
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                usuario = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return usuario
    End Function

    ''' <summary>
    ''' Consultar departamentos e cargos por usuário
    ''' </summary>
    ''' <returns>Retorna o DataSet com os departamentos, caso tenha.</returns>
    Public Function ConsultarDepartamentosECargosPorUsuario(ByVal usuario As String) As DataSet

        ' Sends only the user login. The RetornarLotacaoUsuario method further down reuses this
        ' request type but returns the raw JSON instead of a DataSet.
        Dim dsDepCargo As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarDepartamentosECargosPorUsuario"
            Dim request = New Usuarios.ConsultarDepartamentosECargosPorUsuarioRequest
            request.usuario = usuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                dsDepCargo = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return dsDepCargo
    End Function

    ''' <summary>
    ''' Consulta as empresas e obras que um usuário tem acesso
    ''' </summary>
    ''' <param name="usuario">Login do usuário</param>
    Public Function ConsultarEmpresasObrasDoUsuario(ByVal usuario As String) As DataSet

        ' Its request type is shared with RetornarEmpresasObrasUsuario and
        ' ListarEmpresasObrasPorUsuario, which hit different routes and return unparsed strings.
        Dim dsEmpresasObras As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarEmpresasObrasDoUsuario"
            Dim request = New Usuarios.ConsultarEmpresasObrasDoUsuarioRequest
            request.usuario = usuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                dsEmpresasObras = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return dsEmpresasObras
    End Function

    ''' <summary>
    ''' Consulta de empresas acessíveis pelo usuário
    ''' </summary>
    ''' <param name="usuario">Login do usuário</param>
    Public Function ConsultarEmpresasDoUsuario(ByVal usuario As String) As DataSet

        ' Same pattern as the company-and-works query, but with its own request type and route.
        ' Its raw-string twin is RetornarEmpresasUsuario.
        Dim dsEmpresas As DataSet
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ConsultarEmpresasDoUsuario"
            Dim request = New Usuarios.ConsultarEmpresasDoUsuarioRequest
            request.usuario = usuario
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                dsEmpresas = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return dsEmpresas
    End Function

    ''' <summary>
    ''' Valida se o departamento/cargo por usuário existe na api.
    ''' </summary>
    ''' <returns>Retorna true ou false</returns>
    Public Function ValidarDepartamentoCargoExisteLotacaoUsuario(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String) As Boolean

        Dim existe As Boolean
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ValidarDepartamentoCargoExisteLotacaoUsuario"
            Dim request = New Usuarios.ValidarDepartamentoCargoExisteLotacaoUsuarioRequest
            request.usuario = usuario
            ' All three values travel in one body, and the server answers with a single boolean
            ' for the whole combination. The client does not check that any of them is filled in.
            request.departamento = departamento
            request.cargo = cargo
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' Parsed the same way as in VerificaPermissaoModuloSeguranca, so a non-boolean 200
                ' body raises instead of returning False.
                existe = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return existe
    End Function

    ''' <summary>
    ''' Retornar a lotação do usuário
    ''' </summary>
    Public Function RetornarLotacaoUsuario(ByVal request As Usuarios.ConsultarDepartamentosECargosPorUsuarioRequest) As String

        ' The caller builds the request object, so this method adds nothing to it and sends it as
        ' received.
        Dim strJson As String
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\RetornarLotacaoUsuario"
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' resp.Content is returned unparsed. An empty 200 body yields whatever RestSharp
                ' reports as content for it, with no conversion here.
                strJson = resp.Content
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return strJson
    End Function

    ''' <summary>
    ''' Takes a ready-made ConsultarEmpresasObrasDoUsuarioRequest and returns the body text
    ''' unparsed. This gives callers the JSON that ConsultarEmpresasObrasDoUsuario would otherwise
    ''' turn into a DataSet, though through a different route.
    ''' </summary>
    Function RetornarEmpresasObrasUsuario(request As Usuarios.ConsultarEmpresasObrasDoUsuarioRequest) As String
        Dim strJson As String
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\RetornarEmpresasObrasUsuario"
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                strJson = resp.Content
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return strJson
    End Function

    ''' <summary>
    ''' Consulta de empresas acessíveis pelo usuário
    ''' </summary>
    ''' <param name="request">Requisição</param>
    Function RetornarEmpresasUsuario(request As Usuarios.ConsultarEmpresasDoUsuarioRequest) As String
        ' Raw-string counterpart of ConsultarEmpresasDoUsuario. It sends the caller's request
        ' object to its own route and leaves parsing to the caller.
        Dim strJson As String
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\RetornarEmpresasUsuario"
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                strJson = resp.Content
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return strJson
    End Function

    ''' <summary>
    ''' It shares its request type and return handling with RetornarEmpresasObrasUsuario; only the
    ''' route differs, so swapping the two methods changes which server operation answers.
    ''' </summary>
    Function ListarEmpresasObrasPorUsuario(request As Usuarios.ConsultarEmpresasObrasDoUsuarioRequest) As String
        Dim strJson As String
        Dim resp As RestSharp.RestResponse = Nothing
        Try
            Resource = "Usuarios\ListarEmpresasObrasPorUsuario"
            AddJsonBody(request)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                strJson = resp.Content
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return strJson
    End Function

End Class
End Namespace
