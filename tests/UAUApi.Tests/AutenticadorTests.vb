Imports System.Net
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AutenticadorTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An active user signing in with a password that is not the stored one gets no token but the refusal.</summary>
    <Fact>
    Public Sub SenhaErradaNaoGeraToken()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Senha_usr) VALUES ('U7005', 'Usuario Sete', 0, 'XK7005')")

        Dim resposta = api.Cliente.PostAsync("api/v1/Autenticador/AutenticarUsuario", New StringContent(
            "{""Login"":""U7005"",""Senha"":""errada""}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Login do usuário ou a senha estão incorretos.", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' The mobile app refuses a password other than the one set through the API, and a login longer than a user's (a
    ''' person's portal login) has no access to it.
    ''' </summary>
    <Fact>
    Public Sub AplicativoRecusaSenhaErradaELoginDePessoa()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U10120', 'Usuario 10120', 0, 'u10120@exemplo.com.br')")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U10120"",""senha"":""Casa2024""}")
        Dim entrar = Function(login As String, senha As String) api.Cliente.PostAsync("api/v1/Autenticador/AutenticarUsuarioMobile", New StringContent(
            "{""login"":""" & login & """,""senha"":""" & senha & """}", Text.Encoding.UTF8, "application/json")).Result

        Dim errada = entrar("U10120", "Casa2025")
        Assert.Equal(HttpStatusCode.Unauthorized, errada.StatusCode)
        Assert.Contains("Usuário ou senha incorretos.", errada.Content.ReadAsStringAsync().Result)

        Dim pessoa = entrar("cliente10120", "Casa2024")
        Assert.Equal(HttpStatusCode.Unauthorized, pessoa.StatusCode)
        Assert.Contains("Você não possui acesso a esse aplicativo!", pessoa.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' The signed-in user is answered as signed in, and its data are refused as a user's, not a person's portal login.
    ''' </summary>
    <Fact>
    Public Sub UsuarioLogadoVerificadoEDadosSoDePessoa()
        Dim pedir = Function(rota As String) api.Cliente.PostAsync("api/v1/Autenticador/" & rota, New StringContent("", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.OK, pedir("VerificaUsuarioLogado").StatusCode)
        Dim dados = pedir("ConsultarDadosUsrLogado")
        Assert.Equal(HttpStatusCode.BadRequest, dados.StatusCode)
        Assert.Contains("Implementado apenas para usuários do tipo pessoa!", dados.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' The app answers no user to a wrong password, nor to a login of a person's portal (longer than a user's) whose
    ''' password is not the one stored. (A right one would get a token, which this build cannot sign: its signing key
    ''' is not in the code.)
    ''' </summary>
    <Fact>
    Public Sub AplicativoNaoEntregaUsuarioComSenhaErrada()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U15040', 'Usuario 15040', 0)")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U15040"",""senha"":""Casa2024""}")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Login_pes, Senha_pes) VALUES (15040, 'Ana 15040', 'cliente15040', 'outra')")
        Dim entrar = Function(login As String, senha As String) api.Postar("Autenticador/AutenticarUsuarioApp", "{""Login"":""" & login & """,""Senha"":""" & senha & """}")

        Assert.Equal("[]", entrar("U15040", "Casa2025"))
        Assert.Equal("[]", entrar("cliente15040", "Casa2024"))
    End Sub

    ''' <summary>
    ''' The corporate sign-in refuses a wrong password, and a right one whose directory login is not tied to the user asked
    ''' for; Titanium's answers no user to a wrong password of a user or of a person's portal login.
    ''' </summary>
    <Fact>
    Public Sub EntradasCorporativaETitaniumRecusamSenhaErradaOuUsuarioNaoVinculado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, UsuarioAD_usr) VALUES ('U20120', 'Ana 20120', 0, 'U20120'), ('U20121', 'Beto 20121', 0, 'beto.ad20121')")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U20120"",""senha"":""Casa2024""}")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Login_pes, Senha_pes) VALUES (20120, 'Ana 20120', 'cliente20120', 'outra')")
        Dim corporativo = Function(senha As String, loginUau As String) api.Cliente.PostAsync("api/v1/Autenticador/AutenticarUsuarioCorporativo", New StringContent(
            "{""login_ad"":""U20120"",""senha"":""" & senha & """,""login_uau"":""" & loginUau & """}", Text.Encoding.UTF8, "application/json")).Result

        For Each resposta In {corporativo("Casa2025", "U20120"), corporativo("Casa2024", "U20121")}
            Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
            Assert.Contains("Login do usuário ou a senha estão incorretos.", resposta.Content.ReadAsStringAsync().Result)
        Next
        For Each login In {"U20120", "cliente20120"}
            Assert.Equal("[]", api.Postar("Autenticador/AutentificarUsuarioTitanium", "{""usuario"":""" & login & """,""senha"":""Casa2025""}"))
        Next
    End Sub

    ''' <summary>A person's portal login (longer than a user's) must name the site's user to sign in; naming it, a wrong password is refused.</summary>
    <Fact>
    Public Sub LoginDePessoaExigeUsuarioDoSiteESenhaCerta()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Login_pes, Senha_pes) VALUES (31710, 'Ana 31710', 'cliente31710', 'outra')")
        Dim entrar = Function(site As String) api.Cliente.PostAsync("api/v1/Autenticador/AutenticarUsuario", New StringContent(
            "{""Login"":""cliente31710"",""Senha"":""Casa2024""" & site & "}", Text.Encoding.UTF8, "application/json")).Result

        For Each caso In {({"", "O parâmetro ''UsuarioUAUSite'' é obrigatório."}), ({",""UsuarioUAUSite"":""SITE""", "Login do usuário ou a senha estão incorretos."})}
            Dim resposta = entrar(caso(0))
            Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
            Assert.Contains(caso(1), resposta.Content.ReadAsStringAsync().Result)
        Next
    End Sub
End Class
