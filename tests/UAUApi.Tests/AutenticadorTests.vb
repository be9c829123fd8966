Imports System.Net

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
End Class
