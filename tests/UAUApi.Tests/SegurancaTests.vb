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
End Class
