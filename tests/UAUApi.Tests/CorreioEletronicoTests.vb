<Collection("Api")>
Public Class CorreioEletronicoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An internal mail goes to each active user named, with its bars made spaces, and not to an inactive one.</summary>
    <Fact>
    Public Sub MailInternoVaiAosUsuariosAtivosDeDestino()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U7000', 'Remetente', 0), ('U7001', 'Destino', 0), ('U7002', 'Inativo', 1)")

        api.Postar("CorreioEletronico/EnviarMailInternoUau", "{""mensagem_envio"":""Obra|pronta"",""usuariosuau_destino"":""u7001;U7002"",""usuariouau_envio"":""u7000"",""assunto"":""Aviso 7000""}")

        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Mail WHERE From_mail = 'U7000'")))
        Assert.Equal("U7001 Obra pronta Aviso 7000", api.Executar("SELECT To_mail + ' ' + CAST(Msg_mail AS NVARCHAR(100)) + ' ' + Ass_mail FROM Mail WHERE From_mail = 'U7000'"))
    End Sub

    ''' <summary>A mail sent by a user goes to the user named as its destination, with the sender as its origin.</summary>
    <Fact>
    Public Sub MailInternoVaiAoDestinoInformado()
        api.Postar("CorreioEletronico/EnviarMailInterno", "{""msg"":""Medicao pronta"",""destino"":""U18001"",""login"":""U18000"",""assunto"":""Aviso 18000""}")

        Assert.Equal("U18001 Aviso 18000", api.Executar("SELECT To_mail + ' ' + Ass_mail FROM Mail WHERE From_mail = 'U18000'"))
    End Sub

    ''' <summary>A bar at the very start of an internal mail's text is made a space too.</summary>
    <Fact>
    Public Sub MailInternoComBarraNoInicioViraEspaco()
        api.Postar("CorreioEletronico/EnviarMailInterno", "{""msg"":""|Laje pronta"",""destino"":""U70001"",""login"":""U70000"",""assunto"":""Aviso 70000""}")

        Assert.Equal(" Laje pronta", api.Executar("SELECT CAST(Msg_mail AS NVARCHAR(100)) FROM Mail WHERE From_mail = 'U70000'"))
    End Sub
End Class
