Imports Newtonsoft.Json
Imports RestSharp
Imports RestSharp.Authenticators
Imports UAUApi.Client.wsAtualizacaoAutomatica
Imports UAUApi.Models
Imports UAUApi.Models.AtualizacaoAutomatica

Namespace wsAtualizacaoAutomatica
''' <summary>
''' Client for the AtualizacaoAutomatica endpoints. Each call sets Resource and the body on this
''' same instance before executing, so calls that overlap on one instance overwrite each other's
''' request data.
''' </summary>
Public Class wsAtualizacaoAutomatica
    Inherits UAUApiServRequest


    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Consultar e-mails de contatos da aba Cadastro do Atendimento do Site Talledex
    ''' </summary>
    ''' <param name="Login">Login do usuário UAU Logado no sistema</param>
    ''' <returns>UAUApi.Models.AtualizacaoAutomatica.ValidadeAtendimentoSiteTalledex</returns>
    Public Function VisualizarCadastroAtendimentoSiteTalledex(Login As String) As UAUApi.Models.AtualizacaoAutomatica.ValidadeAtendimentoSiteTalledex

        Dim lValidadeAtendimentoSiteTalledex As UAUApi.Models.AtualizacaoAutomatica.ValidadeAtendimentoSiteTalledex

        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AtualizacaoAutomatica\VisualizarCadastroAtendimentoSiteTalledex"
            Dim crExc As New UAUApi.Models.AtualizacaoAutomatica.VisualizarCadastroAtendimentoSiteTalledexRequest
            crExc.login = Login
            MyBase.AddJsonBody(crExc)
            ' Execute receives this instance as the request, so the Resource and body set just
            ' above are what gets sent.
            lRequest = req.Execute(Me)

            ' Only 200 counts as success. Any other status, including other 2xx codes, becomes a
            ' WebApiException built from the response.
            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' A JSON null body yields Nothing to the caller. Parse errors are not wrapped in
                ' WebApiException and reach the caller unchanged.
                lValidadeAtendimentoSiteTalledex = JsonConvert.DeserializeObject(Of UAUApi.Models.AtualizacaoAutomatica.ValidadeAtendimentoSiteTalledex)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception
            Throw
        End Try

        ' Reached only through the OK branch, which assigned the value; every other path has
        ' already thrown.
        Return lValidadeAtendimentoSiteTalledex
    End Function
    '/// <summary>
    '/// Função que retorna se o email informado para o usuário existente já foi cadastrado
    '/// </summary>
    '/// <param name="email">email do usuario</param>
    '/// <returns>true caso tenha outro usuario com o email cadastrado, caso contrario retorna false</returns>
    Public Function VerificaEmailDuplicado(login As String, email As String) As Boolean
        Dim retorno As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AtualizacaoAutomatica\VerificaEmailDuplicado"
            Dim crExc As New UAUApi.Models.AtualizacaoAutomatica.VerificaEmailDuplicadoRequest
            crExc.login = login
            crExc.email = email
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' By the contract above, True means another user already holds this e-mail.
                retorno = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function

    '/// <summary>
    '/// Função que Grava os dados de usuário do site no sistema UAU
    '/// </summary>
    '/// <param name="novoUsuario">Parametro passado para revisar quando o atendimento é revisão ou é um novo atendimento,  o parametro é passado como TRUE quando é um novo atendimento </param>
    '/// <param name="desvincularUsuario">Parametro que indica se deve desvincular o usuário do site do usuário do UAU.</param>
    '/// <returns>retorna o resultado da operação em texto, em caso de sucesso vazio em caso de erro o texto do erro</returns>
    Public Function GravarDadosDoUsuarioSiteUau(emailUsuario As String, loginSite As String, senhaSite As String, login As String, numEmpresa As Integer, novoUsuario As Boolean, desvincularUsuario As Boolean,
                                                alterarUsuarioVinculado As Boolean) As String


        Dim retorno As String
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AtualizacaoAutomatica\GravarDadosDoUsuarioSiteUau"
            Dim crExc As New UAUApi.Models.AtualizacaoAutomatica.GravarDadosDoUsuarioSiteUauRequest
            crExc.email_usuario = emailUsuario
            crExc.login_site = loginSite
            crExc.senha_site = senhaSite
            crExc.login = login
            crExc.num_empresa = numEmpresa
            crExc.novo_usuario = novoUsuario
            crExc.desvincular_usuario = desvincularUsuario
            crExc.alterarusuario_vinculado = alterarUsuarioVinculado
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' The body must be a quoted JSON string, and unquoted text fails to parse. By the
                ' contract above, an empty result means success and any text is the error message.
                ' Business errors therefore arrive as returned text, while HTTP errors arrive as
                ' exceptions.
                retorno = JsonConvert.DeserializeObject(Of String)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function

    '/// <summary>
    '/// Essa função deve retornar true caso existam serviços do site Talledex com envio e leituras desabilitadas
    '/// e/ou com um status diferente de REGISTRANDO 00000.
    '/// </summary>
    '/// <returns>Retorna true caso queira exibir a mensagem e false caso não seja necessário</returns>
    Public Function VerificaDisponibilidadeServicosSites() As Boolean


        Dim retorno As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AtualizacaoAutomatica\VerificaDisponibilidadeServicosSites"
            ' No body is added here. The request carries only the resource and whatever the base
            ' class sets.
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' True means the caller should show the service-availability notice.
                retorno = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function


End Class
End Namespace
