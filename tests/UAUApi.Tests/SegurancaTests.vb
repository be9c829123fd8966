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
        api.Executar("UPDATE UsrProg SET Atrib_up = 2 WHERE User_up = '' AND Prog_up = 'P15000'")
        api.Executar("INSERT INTO ObrUsrPerm (Emp_po, Obra_po, Usr_po, Prg_po, Nivel_po) VALUES (15000, 'W1500', '', 'P15000', 8), (15000, 'W1501', '', 'P15000', 0)")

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
End Class
