Imports System.Text
Imports Newtonsoft.Json.Linq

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

    ''' <summary>The works a user works in, of every company or of one, with a stopped work left out.</summary>
    <Fact>
    Public Sub ObrasDoUsuarioSemAParalisada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (10008, 'Oito'), (10009, 'Nove')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (10008, 'W1000', 'Torre', 0), (10008, 'W1001', 'Parada', 1), (10009, 'W1002', 'Casa', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U10100', 10008, 'W1000'), ('U10100', 10008, 'W1001'), ('U10100', 10009, 'W1002')")
        Dim obras = Function(rota As String, corpo As String) CType(JArray.Parse(api.Postar("Seguranca/" & rota, corpo))(0), JObject)("Obras").Skip(1).Select(Function(o) CStr(o("Cod_obr")))

        Assert.Equal({"W1000", "W1002"}, obras("ConsultarObrasEmpresasPorUsuario", "{""login_usuario"":""U10100""}").OrderBy(Function(o) o))
        Assert.Equal({"W1002"}, obras("ConsultarObrasPorUsuarioEmpresa", "{""usuario"":""U10100"",""empresa"":10009}"))
    End Sub

    ''' <summary>A list of rights asked at once for a user: each answered as the sum given in its program holds it or not.</summary>
    <Fact>
    Public Sub ListaDePermissoesRespondeCadaDireito()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U10101', 'Usuario 10101')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U10101', 'P10101', 10)")

        Dim permissoes = JArray.Parse(api.Postar("Seguranca/ChecarListaPermissaoMob", "{""usuario"":""U10101"",""permissoes"":[" &
            "{""programa"":""P10101"",""permissao_solicitada"":8},{""programa"":""P10101"",""permissao_solicitada"":32}]}"))
        Assert.Equal({"8 True", "32 False"}, permissoes.Select(Function(p) $"{p("TipoPermissao")} {p("TemPermissao")}"))
    End Sub

    ''' <summary>
    ''' The API's login holds in a work the rights given it there (8), and elsewhere those of the program (2); a work's
    ''' level of 0 falls back to the program's too.
    ''' </summary>
    <Fact>
    Public Sub PermissaoNaObraVenceADoPrograma()
        api.Permitir("P15000")
        api.Executar("UPDATE UsrProg SET Atrib_up = 2 WHERE User_up = 'TESTES' AND Prog_up = 'P15000'")
        api.Executar("INSERT INTO ObrUsrPerm (Emp_po, Obra_po, Usr_po, Prg_po, Nivel_po) VALUES (15000, 'W1500', 'TESTES', 'P15000', 8), (15000, 'W1501', 'TESTES', 'P15000', 0)")

        Dim tem = Function(obra As String, direito As Integer) CBool(api.Postar("Seguranca/ChecarPermissaoObra",
            "{""programa"":""P15000"",""permissao_solicitada"":" & direito & ",""empresa"":15000,""obra"":""" & obra & """}"))
        Assert.True(tem("W1500", 8))
        Assert.False(tem("W1500", 2))
        Assert.False(tem("W1501", 8))
        Assert.True(tem("W1501", 2))
        Assert.True(tem("W1502", 2))
    End Sub

    ''' <summary>The contracts, with their supplier's name, of the works a user works in; a stopped work's are left out.</summary>
    <Fact>
    Public Sub ContratosDasObrasDoUsuarioSemAParalisada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (15080, 'Emp 15080')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (15080, 'W1508', 'Torre', 0), (15080, 'W1509', 'Parada', 1)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U15080', 15080, 'W1508'), ('U15080', 15080, 'W1509')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15080, 'Forn 15080'), (15081, 'Forn 15081')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, CodPes_cont, Objeto_cont, Status_cont) VALUES " &
            "(15080, 15080, 'W1508', 15080, 'Estrutura', 0), (15080, 15082, 'W1508', 15081, 'Pintura', 0), (15080, 15081, 'W1509', 15080, 'Parado', 0)")

        Dim contratos = CType(JArray.Parse(api.Postar("Seguranca/ConsultarObrasEmpresasContratosPorUsuario", "{""login_usuario"":""U15080""}"))(0), JObject)("Obras").Skip(1)
        Assert.Equal({"W1508 15080 Forn 15080", "W1508 15082 Forn 15081"}, contratos.Select(Function(c) $"{c("Cod_obr")} {c("Cod_cont")} {c("Nome_pes")}").OrderBy(Function(c) c))
    End Sub

    ''' <summary>Runs acao with a first password rule (200: the key is a tinyint) of these days to expire, inactivation and login method.</summary>
    Private Sub ComRegraDeSenha(diasExpiracao As Integer, inativar As Integer, metodoLogin As Integer, acao As Action)
        api.Executar("INSERT INTO RegrasSenhaUAU (Num_RgrShUau, TamanhoMinimo_RgrShUau, SenhaForte_RgrShUau, QtdeHistorico_RgrShUau, DiasExpiracao_RgrShUau, InativarUsuario_RgrShUau, MetodoLogin_RgrShUau) " &
            $"VALUES (200, 3, 0, 0, {diasExpiracao}, {inativar}, {metodoLogin})")
        Try
            acao()
        Finally
            api.Executar("DELETE FROM RegrasSenhaUAU WHERE Num_RgrShUau = 200")
        End Try
    End Sub

    ''' <summary>
    ''' With the rule to inactivate, each wrong password is counted and answered with the tries left; the third makes the user
    ''' inactive, zeroes the count and leaves ROOT an internal mail.
    ''' </summary>
    <Fact>
    Public Sub TerceiraSenhaErradaInativaOUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U20000', 'Usuario 20000', 0)")
        Dim errar = Function() api.Cliente.PostAsync("api/v1/Seguranca/InativarUsuarioPorSenhaErrada", New StringContent("{""usuario"":""U20000""}", Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        ComRegraDeSenha(0, 1, 0, Sub()
                                     Assert.Contains("Você tem mais 2 tentativas", errar())
                                     Assert.Contains("Você tem mais 1 tentativas", errar())
                                     Assert.Contains("Seu usuário foi inativado.", errar())
                                 End Sub)
        Assert.Equal(1, CInt(api.Executar("SELECT Status_usr FROM Usuarios WHERE Login_usr = 'U20000'")))
        Assert.Equal("0", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U20000' AND Configuracao_cfg = 'WTentativasLogon'"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Mail WHERE To_mail = 'ROOT' AND From_mail = 'U20000' AND Ass_mail = 'Inativação do Usuário U20000'")))
    End Sub

    ''' <summary>
    ''' With no rule the default one is answered (login by the user, minimum of 3); with one of 30 days, a password changed 27 days
    ''' ago has 3 days left and one of 40 days ago has expired; the login method is the rule's.
    ''' </summary>
    <Fact>
    Public Sub SenhaExpiraPelosDiasDaRegra()
        Assert.Equal("""0""", api.Postar("Seguranca/ConsultarMetodoLogin", "{}"))
        Assert.Equal(3, CInt(CType(JArray.Parse(api.Postar("Seguranca/ConsultarPrimeiraRegrasSenhaUau", "{}"))(0), JObject).Properties().First().Value.Skip(1).Single()("TamanhoMinimo_RgrShUau")))
        api.Executar("INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) VALUES " &
            $"('U20001', 'WDataUltAltSenha', '{Date.Today.AddDays(-27):yyyy-MM-dd}'), ('U20002', 'WDataUltAltSenha', '{Date.Today.AddDays(-40):yyyy-MM-dd}')")
        Dim perguntar = Function(rota As String, usuario As String) api.Postar("Seguranca/" & rota, "{""usuario"":""" & usuario & """}")

        ComRegraDeSenha(30, 0, 1, Sub()
                                      Assert.Equal({"false 3", "true 0"}, {"U20001", "U20002"}.Select(Function(u) $"{perguntar("SenhaUsuarioExpirada", u)} {perguntar("DiasRestantesExpiraSenhaUsr", u)}"))
                                      Assert.Equal("""1""", api.Postar("Seguranca/ConsultarMetodoLogin", "{}"))
                                  End Sub)
    End Sub

    ''' <summary>The works of the API's login, as code-company pairs separated by commas; a stopped one is left out.</summary>
    <Fact>
    Public Sub ObrasDoLoginDaApiEmPares()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (20003, 'W2003', 'Torre', 0), (20003, 'W2004', 'Parada', 1)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('TESTES', 20003, 'W2003'), ('TESTES', 20003, 'W2004')")

        Dim obras = JToken.Parse(api.Postar("Seguranca/BuscaObrasUsuario", "{}")).Value(Of String)().Split(","c)
        Assert.Contains("W2003-20003", obras)
        Assert.DoesNotContain("W2004-20003", obras)
    End Sub

    ''' <summary>
    ''' A program the API's login has no right in takes the rights of its module (the program whose sequence is the part of
    ''' the program's before the dot).
    ''' </summary>
    <Fact>
    Public Sub ProgramaSemDireitoSegueOModulo()
        api.Executar("INSERT INTO Programas (Cod_prg, Tit_prg, AtInat_prg, Seq_prg) VALUES ('M20130', 'Modulo 20130', 0, '20130'), ('P20130', 'Programa 20130', 0, '20130.1')")
        api.Permitir("M20130")
        api.Executar("UPDATE UsrProg SET Atrib_up = 8 WHERE User_up = 'TESTES' AND Prog_up = 'M20130'")
        Dim tem = Function(programa As String, direito As Integer) CBool(api.Postar("Seguranca/ChecarPermissao", "{""programa"":""" & programa & """,""permissao_solicitada"":" & direito & "}"))

        Assert.True(tem("P20130", 8))
        Assert.False(tem("P20130", 2))
    End Sub

    ''' <summary>
    ''' Under a rule of six characters at least, letters and numbers, and a history of passwords, a short one of letters only
    ''' is refused for both, and one used before is refused, the password staying the one accepted.
    ''' </summary>
    <Fact>
    Public Sub SenhaRecusadaPorTamanhoLetrasENumerosEHistoricoDaRegra()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31720', 'Usuario 31720', 0)")
        Dim alterar = Function(senha As String) api.Cliente.PostAsync("api/v1/Seguranca/AlterarSenha", New StringContent("{""usuario"":""U31720"",""senha"":""" & senha & """}", Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        api.Executar("INSERT INTO RegrasSenhaUAU (Num_RgrShUau, TamanhoMinimo_RgrShUau, SenhaForte_RgrShUau, QtdeHistorico_RgrShUau, DiasExpiracao_RgrShUau, InativarUsuario_RgrShUau, MetodoLogin_RgrShUau) VALUES (200, 6, 1, 3, 0, 0, 0)")
        Try
            Dim curta = alterar("abc")
            Assert.Contains("A senha informada contém 3 caractere(s). O tamanho mínimo para a senha são 6 e o máximo são 15 caracteres.", curta)
            Assert.Contains("A senha deverá conter letras e números.", curta)

            api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U31720"",""senha"":""Casa2024""}")
            Dim senha = CStr(api.Executar("SELECT Senha_usr FROM Usuarios WHERE Login_usr = 'U31720'"))
            Assert.Contains("Informe uma senha diferente, esta senha foi utilizada uma vez por este usuário.", alterar("Casa2024"))
            Assert.Equal(senha, CStr(api.Executar("SELECT Senha_usr FROM Usuarios WHERE Login_usr = 'U31720'")))
        Finally
            api.Executar("DELETE FROM RegrasSenhaUAU WHERE Num_RgrShUau = 200")
        End Try
    End Sub

    ''' <summary>With no rule to inactivate, a wrong password is answered with no refusal and not counted; the user stays active.</summary>
    <Fact>
    Public Sub SemRegraDeInativarSenhaErradaNaoEContada()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31860', 'Usuario 31860', 0)")

        For Each tentativa In {1, 2, 3}
            api.Postar("Seguranca/InativarUsuarioPorSenhaErrada", "{""usuario"":""U31860""}")
        Next
        Assert.Equal(0, CInt(api.Executar("SELECT Status_usr FROM Usuarios WHERE Login_usr = 'U31860'")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ConfigUsuarios WHERE Usuario_cfg = 'U31860'")))
    End Sub

    ''' <summary>
    ''' Under a history of one password, the password in use sent again is refused however many times it is sent, and also
    ''' after a password refused for another rule (too short).
    ''' </summary>
    <Fact>
    Public Sub SenhaUsadaAntesSegueRecusadaAoSerEnviadaDeNovo()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U20261', 'Usuario 20261', 0)")
        Dim alterar = Function(senha As String) api.Cliente.PostAsync("api/v1/Seguranca/AlterarSenha", New StringContent("{""usuario"":""U20261"",""senha"":""" & senha & """}", Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        api.Executar("INSERT INTO RegrasSenhaUAU (Num_RgrShUau, TamanhoMinimo_RgrShUau, SenhaForte_RgrShUau, QtdeHistorico_RgrShUau, DiasExpiracao_RgrShUau, InativarUsuario_RgrShUau, MetodoLogin_RgrShUau) VALUES (200, 3, 0, 1, 0, 0, 0)")
        Try
            api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U20261"",""senha"":""Casa2026""}")
            Assert.Contains("esta senha foi utilizada uma vez", alterar("Casa2026"))
            Assert.Contains("caractere", alterar("ab"))
            Assert.Contains("esta senha foi utilizada uma vez", alterar("Casa2026"))
        Finally
            api.Executar("DELETE FROM RegrasSenhaUAU WHERE Num_RgrShUau = 200")
        End Try
    End Sub
End Class
