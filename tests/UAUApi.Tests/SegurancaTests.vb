Imports System.Text

<Collection("Api")>
Public Class SegurancaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A user holds in a program the rights whose sum was given to it there (8 + 2), and not the others.</summary>
    <Fact>
    Public Sub UsuarioTemSoOsDireitosSomadosNoPrograma()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U8130', 'Usuario 8130')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U8130', 'P8130', 10)")

        Dim tem = Function(direito As Integer) CBool(api.Postar("Seguranca/ChecarPermissaoMob",
            "{""programa"":""P8130"",""permissao_solicitada"":" & direito & ",""usuario"":""U8130""}"))
        Assert.True(tem(8))
        Assert.False(tem(32))
    End Sub

    ''' <summary>
    ''' A user's new password is kept ciphered with today as its last change; one equal to the login is refused and
    ''' leaves the password as it was.
    ''' </summary>
    <Fact>
    Public Sub SenhaNovaEGuardadaCifradaESenhaIgualAoLoginERecusada()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Senha_usr, Status_usr) VALUES ('U10020', 'Ana 10020', 'antiga', 0)")

        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U10020"",""senha"":""Casa2024""}")
        Dim cifrada = CStr(api.Executar("SELECT Senha_usr FROM Usuarios WHERE Login_usr = 'U10020'"))
        Assert.NotEqual("antiga", cifrada)
        Assert.NotEqual("Casa2024", cifrada)
        Assert.Equal(Date.Today.ToString("yyyy-MM-dd"), api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U10020' AND Configuracao_cfg = 'WDataUltAltSenha'"))

        Dim recusada = api.Cliente.PostAsync("api/v1/Seguranca/AlterarSenha", New StringContent("{""usuario"":""U10020"",""senha"":""u10020""}", Encoding.UTF8, "application/json")).Result
        Assert.Contains("A senha não pode ser igual ao login do usuário.", recusada.Content.ReadAsStringAsync().Result)
        Assert.Equal(cifrada, api.Executar("SELECT Senha_usr FROM Usuarios WHERE Login_usr = 'U10020'"))
    End Sub
End Class
