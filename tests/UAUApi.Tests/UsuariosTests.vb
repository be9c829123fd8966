Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class UsuariosTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An active user asked for by login is answered; an inactive one is refused as not existing.</summary>
    <Fact>
    Public Sub SoUsuarioAtivoEAchadoPeloLogin()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U8140', 'Ana 8140', 0), ('U8141', 'Beto 8141', 1)")

        Dim usuarios = CType(JArray.Parse(api.Postar("Usuarios/ConsultarUsuariosAtivos", "{""login_usuario"":""U8140""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"Ana 8140"}, usuarios.Select(Function(u) CStr(u("Nome_usr"))))

        Dim inativo = api.Cliente.PostAsync("api/v1/Usuarios/ConsultarUsuariosAtivos", New StringContent("{""login_usuario"":""U8141""}", Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.BadRequest, inativo.StatusCode)
        Assert.Contains("O usuário não existe!", inativo.Content.ReadAsStringAsync().Result)
    End Sub
End Class
