Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ConfigGeraisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The server's information ends with the database server's version.</summary>
    <Fact>
    Public Sub InformacoesDoServidorTerminamComAVersaoDoBanco()
        Dim informacoes = JArray.Parse(api.Postar("ConfigGerais/InformacoesServidor", "{}"))
        Assert.StartsWith("Microsoft SQL Server", CStr(informacoes.Last))
    End Sub

    ''' <summary>A general setting is put in when it is missing and its value changed when it is there.</summary>
    <Fact>
    Public Sub ConfiguracaoGeralEIncluidaEDepoisAlterada()
        api.Postar("ConfigGerais/GravarConfigGeral", "{""strItem"":""T10000"",""strConfiguracao"":""WPrazo"",""strValor"":""30""}")
        Assert.Equal("30", api.Executar("SELECT Valor_cfg FROM ConfigGerais WHERE Item_cfg = 'T10000' AND Configuracao_cfg = 'WPrazo'"))

        api.Postar("ConfigGerais/GravarConfigGeral", "{""strItem"":""T10000"",""strConfiguracao"":""WPrazo"",""strValor"":""45""}")
        Assert.Equal("45", api.Executar("SELECT Valor_cfg FROM ConfigGerais WHERE Item_cfg = 'T10000' AND Configuracao_cfg = 'WPrazo'"))
    End Sub

    ''' <summary>A user's failed sign-in count is kept in the user's settings.</summary>
    <Fact>
    Public Sub TentativasDeLogonFicamNaConfiguracaoDoUsuario()
        api.Postar("ConfigGerais/GravarTentativasLogon", "{""usuario"":""U10000"",""num_tentativas"":3}")
        Assert.Equal("3", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U10000' AND Configuracao_cfg = 'WTentativasLogon'"))
    End Sub

    ''' <summary>
    ''' The BI counter starts at 1 and goes up by one each time; the BI terms, once accepted, are answered as accepted.
    ''' </summary>
    <Fact>
    Public Sub ContadorDoBISobeETermoAceitoEConsultado()
        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":0,""UsuarioUAU"":""U10001""}")
        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":0,""UsuarioUAU"":""U10001""}")
        Assert.Equal("2", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U10001' AND Configuracao_cfg = 'ContadorBIUAU'"))

        Assert.Equal("false", api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U10001"",""TermoBIUAU"":true}"))
        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U10001"",""AceitarTermoBIUAU"":true}")
        Assert.Equal("true", api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U10001"",""TermoBIUAU"":true}"))
    End Sub

    ''' <summary>A user's BI sign-in is kept ciphered and comes back deciphered; deleting it leaves the user with none.</summary>
    <Fact>
    Public Sub AcessoAoBIEGuardadoCifradoEDevolvido()
        api.Postar("ConfigGerais/ConfigUserBIUAU", "{""UsuarioUAU"":""U10002"",""UsuarioBI"":""bia"",""SenhaBI"":""s3nh4""}")
        Assert.DoesNotContain("s3nh4", CStr(api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U10002' AND Configuracao_cfg = 'BIUAU'")))
        Dim acesso = JObject.Parse(JToken.Parse(api.Postar("ConfigGerais/RetornarConfigUsuario", "{""UsuarioUAU"":""U10002""}")).Value(Of String)())
        Assert.Equal("bia s3nh4", $"{acesso("username")} {acesso("password")}")

        api.Postar("ConfigGerais/ConfigUserBIUAU", "{""UsuarioUAU"":""U10002"",""UsuarioBI"":""bia"",""SenhaBI"":""s3nh4"",""Excluir"":true}")
        Assert.Equal("false", api.Postar("ConfigGerais/RetornarConfigUsuario", "{""UsuarioUAU"":""U10002""}"))
    End Sub

    ''' <summary>A general setting and a company's setting are read by their keys; the database version is that of the latest update.</summary>
    <Fact>
    Public Sub ConfiguracoesEVersaoDoBancoSaoLidas()
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('T10003', 'WModelo', 'Padrão')")
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (10007, 0, 0, 'WCarencia', '3')")
        api.Executar("INSERT INTO HistoricoVersoesBD (DataAtualizacao_hvbd, VersaoBD_hvbd) VALUES ('2099-01-01', '9.10000'), ('2098-01-01', '8.10000')")

        Assert.Equal("""Padrão""", api.Postar("ConfigGerais/RetornarConfiguracoesGerais", "{""item"":""T10003"",""configuracao"":""WModelo""}"))
        Assert.Equal("""3""", api.Postar("ConfigGerais/RetornarConfiguracaoEmpresa", "{""empresa"":10007,""configuracao"":""WCarencia""}"))
        Assert.Equal("""9.10000""", api.Postar("ConfigGerais/RetornarVersaoBD", ""))
    End Sub

    ''' <summary>The decimal places of quantities and unit prices are the general settings'; the service's version is that of its assembly.</summary>
    <Fact>
    Public Sub CasasDecimaisDasConfiguracoesEVersaoDoServico()
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WQtdeCasasDec', '3'), ('ConfGeral', 'WPreUnitCasasDec', '4')")
        Try
            Dim casas = JObject.Parse(api.Postar("ConfigGerais/ObterConfiguracaoDeCasasDecimais", "{}"))
            Assert.Equal("3 4", $"{casas("Qtde")} {casas("Preco")}")
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg IN ('WQtdeCasasDec', 'WPreUnitCasasDec')")
        End Try

        Dim versao = Reflection.AssemblyName.GetAssemblyName(IO.Path.Combine(api.Site, "bin", "UAUApi.dll")).Version.ToString()
        Assert.Equal($"""{versao}""", api.Postar("ConfigGerais/RetornarVersaoWS", "{}"))
    End Sub

    ''' <summary>A company's setting is read from its own row only (type 0, code 0): one of another type is not answered, as a missing general setting is not.</summary>
    <Fact>
    Public Sub ConfiguracaoDeOutroTipoOuFaltanteVemVazia()
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (31700, 1, 5, 'WCarencia', '9')")

        Assert.Equal("""""", api.Postar("ConfigGerais/RetornarConfiguracaoEmpresa", "{""empresa"":31700,""configuracao"":""WCarencia""}"))
        Assert.Equal("""""", api.Postar("ConfigGerais/RetornarConfiguracoesGerais", "{""item"":""T31700"",""configuracao"":""WModelo""}"))
    End Sub

    ''' <summary>A BI counter that holds no number starts over at 1; BI terms declined after being accepted are answered as not accepted.</summary>
    <Fact>
    Public Sub ContadorDoBISemNumeroRecomecaETermoRecusadoDepois()
        api.Executar("INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) VALUES ('U31701', 'ContadorBIUAU', 'x')")
        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":0,""UsuarioUAU"":""U31701""}")
        Assert.Equal("1", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U31701' AND Configuracao_cfg = 'ContadorBIUAU'"))

        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U31701"",""AceitarTermoBIUAU"":true}")
        api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U31701"",""AceitarTermoBIUAU"":false}")
        Assert.Equal("false", api.Postar("ConfigGerais/UpdateConfigUsuario", "{""Tipo"":1,""UsuarioUAU"":""U31701"",""TermoBIUAU"":true}"))
    End Sub

    ''' <summary>A user's BI sign-in saved again takes the new password in place of the stored one.</summary>
    <Fact>
    Public Sub AcessoAoBIGravadoDeNovoTrocaASenha()
        For Each senha In {"s3nh4", "n0v4"}
            api.Postar("ConfigGerais/ConfigUserBIUAU", "{""UsuarioUAU"":""U31950"",""UsuarioBI"":""bia"",""SenhaBI"":""" & senha & """}")
        Next

        Dim acesso = JObject.Parse(JToken.Parse(api.Postar("ConfigGerais/RetornarConfigUsuario", "{""UsuarioUAU"":""U31950""}")).Value(Of String)())
        Assert.Equal("bia n0v4", $"{acesso("username")} {acesso("password")}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ConfigUsuarios WHERE Usuario_cfg = 'U31950' AND Configuracao_cfg = 'BIUAU'")))
    End Sub

    ''' <summary>A user's BI sign-in sent to be deleted when none is stored is not stored: the user is left with none.</summary>
    <Fact>
    Public Sub AcessoAoBIExcluidoSemNenhumGravadoNaoEGuardado()
        api.Postar("ConfigGerais/ConfigUserBIUAU", "{""UsuarioUAU"":""U38000"",""UsuarioBI"":""bia"",""SenhaBI"":""s3nh4"",""Excluir"":true}")

        Assert.Equal("false", api.Postar("ConfigGerais/RetornarConfigUsuario", "{""UsuarioUAU"":""U38000""}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ConfigUsuarios WHERE Usuario_cfg = 'U38000' AND Configuracao_cfg = 'BIUAU'")))
    End Sub

    ''' <summary>A user's failed sign-in count saved again replaces the stored one in the same row; another user's count is kept.</summary>
    <Fact>
    Public Sub TentativasDeLogonGravadasDeNovoTrocamOValor()
        api.Executar("INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) VALUES ('U29590', 'WTentativasLogon', '2'), ('U29591', 'WTentativasLogon', '4')")

        api.Postar("ConfigGerais/GravarTentativasLogon", "{""usuario"":""U29590"",""num_tentativas"":0}")

        Assert.Equal("0 1", api.Executar("SELECT MAX(Valor_cfg) + ' ' + CAST(COUNT(*) AS VARCHAR) FROM ConfigUsuarios WHERE Usuario_cfg = 'U29590' AND Configuracao_cfg = 'WTentativasLogon'"))
        Assert.Equal("4", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U29591' AND Configuracao_cfg = 'WTentativasLogon'"))
    End Sub
End Class
