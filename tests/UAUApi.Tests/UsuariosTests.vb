Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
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

    ''' <summary>A user's last sign-in is stamped with the database's date and time.</summary>
    <Fact>
    Public Sub UltimoLoginDoUsuarioRecebeDataEHora()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U10010', 'Ana 10010', 0)")

        api.Postar("Usuarios/AlterarDtHrLoginUsr", "{""login_usuario"":""U10010""}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Usuarios WHERE Login_usr = 'U10010' AND DataloginUau_usr IS NOT NULL")))
    End Sub

    ''' <summary>
    ''' A new user is put in (a second one with the same login is refused), then its name is changed; put in and changed without a
    ''' person linked (no CodPes_usr sent, or 0 on insert), it is saved with no person, and changed without a change date (no
    ''' DataAlt_usr sent), with no change date (with one sent, with it); neither is answered with a server error.
    ''' </summary>
    <Fact>
    Public Sub UsuarioEIncluidoEDepoisAlterado()
        Dim usuario = Function(acao As Integer, nome As String) JsonConvert.SerializeObject(New With {.tipo_acao = acao,
            .usr = New With {.UsrInfo = New With {.Login_usr = "U10011", .Nome_usr = nome, .Email_usr = "u10011@exemplo.com.br", .Senha_usr = "XK10011", .Status_usr = 0,
            .Anexos_usr = 0, .RepresentaGrupo_usr = 0, .DataCad_usr = "2024-01-01", .DataloginUau_usr = "2024-01-01"}}})

        Assert.True(JObject.Parse(api.Postar("Usuarios/GravarUsuario", usuario(0, "Bia 10011"))).Value(Of Boolean)("Sucesso"))
        Assert.Equal("Bia 10011", api.Executar("SELECT Nome_usr FROM Usuarios WHERE Login_usr = 'U10011' AND Email_usr = 'u10011@exemplo.com.br' AND CodPes_usr IS NULL"))
        Assert.False(JObject.Parse(api.Postar("Usuarios/GravarUsuario", usuario(0, "Outra"))).Value(Of Boolean)("Sucesso"))

        Assert.True(JObject.Parse(api.Postar("Usuarios/GravarUsuario", usuario(1, "Beatriz 10011"))).Value(Of Boolean)("Sucesso"))
        Assert.Equal("Beatriz 10011", api.Executar("SELECT Nome_usr FROM Usuarios WHERE Login_usr = 'U10011' AND CodPes_usr IS NULL AND DataAlt_usr IS NULL"))
        Dim comData = JObject.Parse(usuario(1, "Bea 10011"))
        comData("usr")("UsrInfo")("DataAlt_usr") = "2024-02-01"
        Assert.True(JObject.Parse(api.Postar("Usuarios/GravarUsuario", comData.ToString())).Value(Of Boolean)("Sucesso"))
        Assert.Equal("Bea 10011", api.Executar("SELECT Nome_usr FROM Usuarios WHERE Login_usr = 'U10011' AND DataAlt_usr IS NOT NULL"))

        Dim pessoaZero = JObject.Parse(usuario(0, "Caio 38010"))
        pessoaZero("usr")("UsrInfo")("Login_usr") = "U38010"
        pessoaZero("usr")("UsrInfo")("CodPes_usr") = 0
        Assert.True(JObject.Parse(api.Postar("Usuarios/GravarUsuario", pessoaZero.ToString())).Value(Of Boolean)("Sucesso"))
        Assert.Equal("Caio 38010", api.Executar("SELECT Nome_usr FROM Usuarios WHERE Login_usr = 'U38010' AND CodPes_usr IS NULL"))
    End Sub

    ''' <summary>A user edited from the mobile API gets its new name and e-mail and is answered as it now is.</summary>
    <Fact>
    Public Sub UsuarioEditadoEDevolvidoComOsNovosDados()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr) VALUES ('U10012', 'Caio', 'caio@exemplo.com.br', 0)")

        Dim usuario = JObject.Parse(api.Postar("Usuarios/editarUsuario", "{""Login"":""U10012"",""Nome"":""Caio Lins"",""Email"":""caio.lins@exemplo.com.br"",""Status"":false}"))
        Assert.Equal("Caio Lins caio.lins@exemplo.com.br", api.Executar("SELECT Nome_usr + ' ' + Email_usr FROM Usuarios WHERE Login_usr = 'U10012' AND DataAlt_usr IS NOT NULL"))
        Assert.Equal("Caio Lins", usuario.Value(Of String)("Nome_usr"))
    End Sub

    ''' <summary>A user's profile copied from another with its settings: the user's settings become the other's, but for screen layouts.</summary>
    <Fact>
    Public Sub PerfilCopiadoTrazAsConfiguracoesDoOutroUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U10013', 'Origem', 0), ('U10014', 'Destino', 0)")
        api.Executar("INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) VALUES ('U10013', 'WIdioma', 'en'), ('U10013', 'WLayTelaObras', 'x'), ('U10014', 'WAntiga', '1')")

        Dim corpo = JsonConvert.SerializeObject(New With {.usr = New With {.LoginUsrOrigem = "U10013", .CopiaConfiguracaoUsuario = True,
            .UsrInfo = New With {.Login_usr = "U10014", .Nome_usr = "Destino", .Status_usr = 0, .Anexos_usr = 0, .CodPes_usr = 0, .RepresentaGrupo_usr = 0,
                .DataCad_usr = "2024-01-01", .DataAlt_usr = "2024-01-01", .DataloginUau_usr = "2024-01-01"}}})
        Assert.True(JObject.Parse(api.Postar("Usuarios/CopiarPerfilDeOutroUsuario", corpo)).Value(Of Boolean)("Sucesso"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ConfigUsuarios WHERE Usuario_cfg = 'U10014'")))
        Assert.Equal("en", api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U10014' AND Configuracao_cfg = 'WIdioma'"))
    End Sub

    ''' <summary>
    ''' Users read: the status of one (an unknown login counts as inactive), those whose login starts with a text and of a
    ''' status with their group's name, whether one uses the security module, and one with whether the asker may edit it.
    ''' </summary>
    <Fact>
    Public Sub UsuariosSaoConsultadosPorStatusFiltroESeguranca()
        api.Executar("INSERT INTO GruposDeUsuario (Cod_cad, Descr_cad) VALUES ('G10015', 'Compras 10015')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Grupo_usr, UsarSeguranca_Usr) VALUES " &
                     "('U100150', 'Ativo', 0, 'G10015', 1), ('U100151', 'Inativo', 1, 'G10015', 0), ('U100152', 'Outro', 0, NULL, 0)")

        Assert.Equal("1", api.Postar("Usuarios/StatusUsuario", "{""usuario"":""U100151""}"))
        Assert.Equal("0", api.Postar("Usuarios/StatusUsuario", "{""usuario"":""U100150""}"))
        Assert.Equal("1", api.Postar("Usuarios/StatusUsuario", "{""usuario"":""U100159""}"))

        Dim filtrados = CType(JArray.Parse(api.Postar("Usuarios/ConsultarUsuariosComFiltro", "{""login"":""U10015"",""status"":0}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"U100150", "U100152"}, filtrados.Select(Function(u) CStr(u("Login_usr"))))
        Assert.Equal("Compras 10015", CStr(filtrados.First()("Descr_cad")))

        Assert.Equal("true", api.Postar("Usuarios/VerificaPermissaoModuloSeguranca", "{""login"":""U100150""}"))
        Assert.Equal("false", api.Postar("Usuarios/VerificaPermissaoModuloSeguranca", "{""login"":""U100152""}"))

        Dim usuario = JObject.Parse(api.Postar("Usuarios/RetornaUsuario", "{""usuario"":""U100151"",""usuarioLogado"":""U100150""}"))
        Assert.Equal("Inativo Compras 10015 True", $"{usuario("Usuario")("Nome_usr")} {usuario("Usuario")("Descr_cad")} {usuario("permissaoEdit")}")
    End Sub

    ''' <summary>The companies and works of a user, all of them or those whose work's code or name holds the text asked for.</summary>
    <Fact>
    Public Sub EmpresasEObrasDoUsuarioFiltradasPelaObra()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (10013, 'Treze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, Uf_obr) VALUES (10013, 'V1000', 'Torre Azul', 0, 'GO'), (10013, 'V1001', 'Casa Verde', 0, 'GO')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U10017', 10013, 'V1000'), ('U10017', 10013, 'V1001')")
        Dim obras = Function(filtro As String) JArray.Parse(api.Postar("Usuarios/SelecionarTodasEmpresasObrasPorUsuario", "{""usuario"":""U10017""" & filtro & "}")).
            Select(Function(o) $"{o("Codigo_emp")} {o("Cod_obr")} {o("Descr_obr")}").OrderBy(Function(o) o)

        Assert.Equal({"10013 V1000 Torre Azul", "10013 V1001 Casa Verde"}, obras(""))
        Assert.Equal({"10013 V1001 Casa Verde"}, obras(",""Obra"":""verde"""))
    End Sub

    ''' <summary>A work with no state is listed among the user's works, and left out when a state is asked for.</summary>
    <Fact>
    Public Sub ObraSemUfDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14501, 'Empresa 14501')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (14501, 'U4500', 'Sem UF 14500', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U14500', 14501, 'U4500')")
        Dim obras = Function(filtro As String) String.Join("|", JArray.Parse(api.Postar("Usuarios/SelecionarTodasEmpresasObrasPorUsuario", "{""usuario"":""U14500""" & filtro & "}")).
            Select(Function(o) $"{o("Codigo_emp")} {o("Cod_obr")}"))

        Assert.Equal("14501 U4500", obras(""))
        Assert.Equal("", obras(",""Obra"":""uf"",""UF"":""go"""))
    End Sub

    ''' <summary>A state asked for alone keeps the user's works of that state only.</summary>
    <Fact>
    Public Sub ObrasDoUsuarioFiltradasSoPeloEstado()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32750, 'Empresa 32750')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, Uf_obr) VALUES (32750, 'H4500', 'Goias', 0, 'GO'), (32750, 'H4501', 'Paulista', 0, 'SP')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U45000', 32750, 'H4500'), ('U45000', 32750, 'H4501')")

        Assert.Equal({"H4500"}, JArray.Parse(api.Postar("Usuarios/SelecionarTodasEmpresasObrasPorUsuario", "{""usuario"":""U45000"",""UF"":""go""}")).Select(Function(o) CStr(o("Cod_obr"))))
    End Sub

    ''' <summary>RetornarEmpresasUsuario lists the companies the user is tied to in ObrUsr, each once, by name.</summary>
    <Fact>
    Public Sub EmpresasDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14502, 'Beta 14502'), (14503, 'Alfa 14503')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U14502', 14502, 'X4502'), ('U14502', 14502, 'X4503'), ('U14502', 14503, 'X4502')")

        Assert.Equal("14503 Alfa 14503|14502 Beta 14502", String.Join("|", JArray.Parse(api.Postar("Usuarios/RetornarEmpresasUsuario", "{""usuario"":""U14502""}")).
            Select(Function(e) $"{e("Codigo_emp")} {e("Desc_emp")}")))
    End Sub

    ''' <summary>
    ''' A user's placements with their department's and post's names (one whose department has no row is left out),
    ''' and a department and post held by the user told from a post the user does not hold there.
    ''' </summary>
    <Fact>
    Public Sub LotacaoDoUsuarioEValidacaoDoCargo()
        api.Executar("INSERT INTO Departamentos (Cod_cad, Descr_cad) VALUES ('D1500', 'Obras 15000')")
        api.Executar("INSERT INTO Cargos (Cod_cad, Descr_cad) VALUES ('C1500', 'Engenheiro 15000'), ('C1501', 'Mestre 15000')")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul) VALUES ('U15000', 'D1500', 'C1500'), ('U15000', 'D1599', 'C1501')")

        Dim lotacao = JArray.Parse(api.Postar("Usuarios/RetornarLotacaoUsuario", "{""usuario"":""U15000""}"))
        Assert.Equal({"D1500 Obras 15000 C1500 Engenheiro 15000"}, lotacao.Select(Function(l) $"{l("codDepto")} {l("descDepto")} {l("codCargo")} {l("descCargo")}"))

        Dim valida = Function(cargo As String) CBool(api.Postar("Usuarios/ValidarDepartamentoCargoExisteLotacaoUsuario",
            "{""usuario"":""U15000"",""departamento"":""D1500"",""cargo"":""" & cargo & """}"))
        Assert.True(valida("C1500"))
        Assert.False(valida("C1501"))
    End Sub

    ''' <summary>User groups found by a piece of their description, a page at a time, with the number of pages.</summary>
    <Fact>
    Public Sub GruposDeUsuarioPesquisadosEPaginados()
        api.Executar("INSERT INTO GruposDeUsuario (Cod_cad, Descr_cad) VALUES ('G1500', 'Grupo15x A'), ('G1501', 'Grupo15x B'), ('G1502', 'Grupo15x C'), ('G1503', 'Outro 15000')")

        Dim pagina = JObject.Parse(api.Postar("Usuarios/ListarGrupos", "{""searchText"":""Grupo15x"",""Page"":2,""pageSize"":2}"))
        Assert.Equal({"G1502 Grupo15x C"}, pagina("Lista").Select(Function(g) $"{g("Codigo")} {g("Descricao")}"))
        Assert.Equal(2, CInt(pagina("TotalPage")))
    End Sub

    ''' <summary>
    ''' The active users whose level in a work's program reaches the access asked for (an inactive one and a lower level
    ''' are left out).
    ''' </summary>
    <Fact>
    Public Sub UsuariosComAcessoAoProgramaNaObra()
        api.Executar("INSERT INTO Programas (Cod_prg, Tit_prg, AtInat_prg) VALUES ('P15060', 'Programa 15060', 0)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U15060', 'Ana 15060', 0), ('U15061', 'Beto 15061', 0), ('U15062', 'Caio 15062', 1)")
        api.Executar("INSERT INTO ObrUsrPerm (Emp_po, Obra_po, Usr_po, Prg_po, Nivel_po) VALUES (15000, 'W1506', 'U15060', 'P15060', 8), " &
            "(15000, 'W1506', 'U15061', 'P15060', 2), (15000, 'W1506', 'U15062', 'P15060', 8)")

        Dim usuarios = JArray.Parse(api.Postar("Usuarios/ConsultarUsuariosPorProgramaPermissao", "{""programa"":""P15060"",""acesso"":4,""empresa"":15000,""obra"":""W1506""}"))
        Assert.Equal({"U15060"}, usuarios.Select(Function(u) CStr(u("userid"))))
    End Sub

    ''' <summary>The users whose profile a user may copy, with their names.</summary>
    <Fact>
    Public Sub UsuariosDeQuemOPerfilPodeSerCopiado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U15063', 'Dora 15063'), ('U15064', 'Eva 15064'), ('U15065', 'Fabio 15065')")
        api.Executar("INSERT INTO UsrPermCopia (Usr_upc, UsrCopia_upc) VALUES ('U15063', 'U15064'), ('U15063', 'U15065'), ('U15064', 'U15065')")

        Dim copias = CType(JArray.Parse(api.Postar("Usuarios/ConsultarUsuariosPermissaoCopiaDePerfil", "{""login"":""U15063""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"U15064 Eva 15064", "U15065 Fabio 15065"}, copias.Select(Function(c) $"{c("login_usr")} {c("nome_usr")}").OrderBy(Function(c) c))
    End Sub

    ''' <summary>
    ''' Recovering access by a user's login: one with an e-mail is let through (1) with the e-mail and the login ciphered,
    ''' one without an e-mail and an unknown login are refused (0) with their messages.
    ''' </summary>
    <Fact>
    Public Sub RecuperacaoDeAcessoPeloLoginDoUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U15100', 'Ana 15100', 0, 'u15100@exemplo.com.br'), ('U15101', 'Beto 15101', 0, '')")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U15100"",""senha"":""Casa2024""}")
        Dim recuperar = Function(login As String) JObject.Parse(api.Postar("Usuarios/RecuperarUsuarioSenhaPorLogin", "{""login"":""" & login & """}"))

        Dim permitido = recuperar("U15100")
        Assert.Equal("1 Acesso permitido u15100@exemplo.com.br", $"{permitido("Status")} {permitido("Mensagem")} {permitido("Email")}")
        Assert.False(String.IsNullOrEmpty(CStr(permitido("Usuario"))))
        Assert.NotEqual("U15100", CStr(permitido("Usuario")))

        Dim semEmail = recuperar("U15101")
        Assert.Equal("0 O login informado não possui email cadastrado no sistema, entre em contato conosco para atualizar seus dados.", $"{semEmail("Status")} {semEmail("Mensagem")}")
        Dim invalido = recuperar("U15199")
        Assert.Equal("0 Login inválido", $"{invalido("Status")} {invalido("Mensagem")}")
    End Sub

    ''' <summary>
    ''' Recovering access by e-mail answers for the system and for the portal: a user's and a person's of their own are let
    ''' through with the logins (and the user's password) ciphered and the person's password as stored; an e-mail of two
    ''' users is refused as duplicated, and one of no person as not registered.
    ''' </summary>
    <Fact>
    Public Sub RecuperacaoDeAcessoPeloEmail()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U20010', 'Ana 20010', 0, 'r20010@exemplo.com.br'), " &
            "('U20011', 'Beto 20011', 0, 'd20011@exemplo.com.br'), ('U20012', 'Caio 20012', 0, 'd20011@exemplo.com.br')")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U20010"",""senha"":""Casa2024""}")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Email_pes, Login_pes, Senha_pes) VALUES (20010, 'Ana 20010', 'r20010@exemplo.com.br', 'portal20010', 'guardada')")
        Dim recuperar = Function(email As String) JArray.Parse(api.Postar("Usuarios/RecuperarUsuarioSenhaPorEmail", "{""email"":""" & email & """}"))

        Dim achados = recuperar("r20010@exemplo.com.br")
        Assert.Equal({"0 1 r20010@exemplo.com.br", "1 1 r20010@exemplo.com.br"}, achados.Select(Function(r) $"{r("Operacao")} {r("Status")} {r("Email")}"))
        Assert.DoesNotContain(CStr(achados(0)("Usuario")), {"", "U20010"})
        Assert.DoesNotContain(CStr(achados(0)("Senha")), {"", "Casa2024"})
        Assert.DoesNotContain(CStr(achados(1)("Usuario")), {"", "portal20010"})
        Assert.Equal("guardada", CStr(achados(1)("Senha")))

        Assert.Equal({"0 0 O email informado esta duplicado no sistema UAU, entre em contato conosco para recuperação da senha.", "1 0 O email não esta cadastrado!"},
            recuperar("d20011@exemplo.com.br").Select(Function(r) $"{r("Operacao")} {r("Status")} {r("Mensagem")}"))
    End Sub

    ''' <summary>A user read by its login and by its directory login, and the user groups, by code.</summary>
    <Fact>
    Public Sub UsuarioPeloLoginEPeloLoginDoADEGrupos()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, UsuarioAD_usr) VALUES ('U20020', 'Ana 20020', 0, 'ana.ad20020'), ('U20021', 'Beto 20021', 0, 'beto.ad20021')")
        api.Executar("INSERT INTO GruposDeUsuario (Cod_cad, Descr_cad) VALUES ('G2021', 'Grupo 20021'), ('G2020', 'Grupo 20020')")
        Dim tabela = Function(rota As String, json As String) CType(JArray.Parse(api.Postar("Usuarios/" & rota, json))(0), JObject).Properties().First().Value.Skip(1)

        Assert.Equal({"Ana 20020"}, tabela("ConsultaUsuarioPeloLogin", "{""login"":""U20020""}").Select(Function(u) CStr(u("Nome_usr"))))
        Assert.Equal({"U20021"}, tabela("ConsultarUsuarioPorLoginAD", "{""loginusuarioa_d"":""beto.ad20021""}").Select(Function(u) CStr(u("Login_usr"))))
        Assert.Equal({"G2020 Grupo 20020", "G2021 Grupo 20021"}, tabela("ConsultarGruposDeUsuario", "{}").Select(Function(g) $"{g("Cod_cad")} {g("Descr_cad")}").Where(Function(g) g.StartsWith("G202")))
    End Sub

    ''' <summary>
    ''' Users found by a piece of their login and people by a piece of their name, a page at a time, with the number of pages;
    ''' a person linked to two users is listed once among the people searched, not pushing the next one off its page.
    ''' </summary>
    <Fact>
    Public Sub UsuariosEPessoasPesquisadosEPaginados()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U20030', 'Ana', 0), ('U20031', 'Beto', 0), ('U20032', 'Caio', 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (20030, 'Pes2003 A'), (20031, 'Pes2003 B'), (20032, 'Pes2003 C')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, CodPes_usr) VALUES ('U64100', 'Ana', 0, 20030), ('U64101', 'Ana 2', 0, 20030)")
        Dim pagina = Function(rota As String, texto As String, numero As Integer) JObject.Parse(api.Postar("Usuarios/" & rota, "{""searchText"":""" & texto & """,""Page"":" & numero & ",""pageSize"":2}"))

        Dim usuarios = pagina("ListarUsuarios", "U2003", 2)
        Assert.Equal({"U20032 Caio"}, usuarios("Lista").Select(Function(u) $"{u("Codigo")} {u("Descricao")}"))
        Assert.Equal(2, CInt(usuarios("TotalPage")))
        Dim pessoas = pagina("ListarPessoas", "Pes2003", 1)
        Assert.Equal({"20030 Pes2003 A", "20031 Pes2003 B"}, pessoas("Lista").Select(Function(p) $"{p("Codigo")} {p("Descricao")}"))
        Assert.Equal(2, CInt(pessoas("TotalPage")))
    End Sub

    ''' <summary>
    ''' A user's companies and works a page at a time, of a state or of all: a stopped work (1) is left out, one of status 3 is
    ''' listed, and with no state asked a work whose state is not filled in is listed too; page 0 gives every page's works of
    ''' the state asked.
    ''' </summary>
    <Fact>
    Public Sub EmpresasEObrasDoUsuarioPaginadas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (20040, 'Emp 20040')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32753, 'Empresa 32753' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32753)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, Uf_obr) VALUES (20040, 'W2040', 'Torre', 0, 'GO'), (20040, 'W2041', 'Casa', 3, 'GO'), " &
            "(20040, 'W2042', 'Parada', 1, 'GO'), (20040, 'W2043', 'Galpao', 0, 'SP')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32753, 'W5451', 'Sem UF', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U20040', 20040, 'W2040'), ('U20040', 20040, 'W2041'), ('U20040', 20040, 'W2042'), ('U20040', 20040, 'W2043'), ('U20040', 32753, 'W5451')")
        Dim pagina = Function(uf As String, numero As Integer) JObject.Parse(api.Postar("Usuarios/ListarEmpresasObrasPorUsuario",
            "{""Usuario"":""U20040"",""Empresa"":"""",""Obra"":"""",""Uf"":""" & uf & """,""Page"":" & numero & ",""PageSize"":2}"))

        Dim goias = pagina("GO", 1)
        Assert.Equal({"20040 Emp 20040 W2040 Torre GO", "20040 Emp 20040 W2041 Casa GO"}, goias("Lista").Select(Function(o) $"{o("codigoEmpresa")} {o("descricaoEmpresa")} {o("codigoObra")} {o("descricaoObra")} {o("UF")}"))
        Assert.Equal(1, CInt(goias("TotalPage")))
        Dim segunda = pagina("", 2)
        Assert.Equal({"W2043", "W5451"}, segunda("Lista").Select(Function(o) CStr(o("codigoObra"))))
        Assert.Equal(2, CInt(segunda("TotalPage")))
        ' Page 0 lists them all at once, under the same filters.
        Assert.Equal({"W2043"}, JArray.Parse(api.Postar("Usuarios/ListarEmpresasObrasPorUsuario", "{""Usuario"":""U20040"",""Uf"":""SP"",""Page"":0}")).Select(Function(o) CStr(o("Cod_obr"))))
    End Sub

    ''' <summary>A user's departments and posts: one without a post comes with none (null), one whose department has no row is left out.</summary>
    <Fact>
    Public Sub DepartamentosECargosDoUsuario()
        api.Executar("INSERT INTO Departamentos (Cod_cad, Descr_cad) VALUES ('D3060', 'Obras 30600'), ('D3061', 'Compras 30601')")
        api.Executar("INSERT INTO Cargos (Cod_cad, Descr_cad) VALUES ('C3060', 'Engenheiro 30600')")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul) VALUES ('U30600', 'D3060', 'C3060'), ('U30600', 'D3061', NULL), ('U30600', 'D3069', 'C3060'), ('U30601', 'D3060', 'C3060')")

        Dim linhas = CType(JArray.Parse(api.Postar("Usuarios/ConsultarDepartamentosECargosPorUsuario", "{""usuario"":""U30600""}"))(0), JObject).Properties().First().Value.Skip(1)

        Assert.Equal({"D3060 Obras 30600 C3060 Engenheiro 30600", "D3061 Compras 30601 null null"},
            linhas.Select(Function(l) $"{l("codDepto")} {l("descDepto")} {l("codCargo")} {l("descCargo")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>
    ''' A user placed in a contract's department, or who approved a purchase simulation not yet approved, is not made
    ''' inactive: the refusal names the links, and the user stays as it was.
    ''' </summary>
    <Fact>
    Public Sub UsuarioLigadoAContratoOuSimulacaoNaoEInativado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31730', 'Ana 31730', 0), ('U31731', 'Beto 31731', 0)")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul) VALUES ('U31730', 'D3173', 'C3173')")
        api.Executar("INSERT INTO ContratosDepartamentos (Empresa_contdep, CodCont_contdep, CodDep_contdep) VALUES (31730, 31730, 'D3173')")
        api.Executar("INSERT INTO Simulacoes (Empresa_sml, Numero_Sml, NumCot_sml, Aprovada_Sml) VALUES (31731, 1, 31731, 0)")
        api.Executar("INSERT INTO AprovacaoSimulacao (Num_apsim, Empresa_apsim, NumSim_apsim, NumCot_apsim, UsrAprov_apsim) VALUES (31731, 31731, 1, 31731, 'U31731')")
        Dim inativar = Function(login As String) api.Cliente.PostAsync("api/v1/Usuarios/editarUsuario", New StringContent("{""Login"":""" & login & """,""Nome"":""Outro"",""Status"":true}", Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Assert.Contains("O Usuario U31730 não pode ser inativado. Ele está vinculado em departamentos que estão vinculados a um ou mais contratos de material/serviço: Empresa: 31730 Departamento: D3173 Contrato: 31730", inativar("U31730"))
        Assert.Contains("O Usuario U31731 não pode ser inativado. Ele está vinculado em simulações de compra, onde realizou uma ou mais aprovações para a simulação: Empresa: 31731 Cotação: 31731 Simulação: 1", inativar("U31731"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Usuarios WHERE Login_usr IN ('U31730', 'U31731') AND (Status_usr <> 0 OR Nome_usr = 'Outro')")))
    End Sub

    ''' <summary>
    ''' GravarUsuario refuses a new user with no e-mail or an invalid one, a change of a login no user has, making ROOT
    ''' inactive (its login in any case), and clearing a stored e-mail; none of them is written.
    ''' </summary>
    <Fact>
    Public Sub UsuarioRecusadoPorEmailLoginOuRoot()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr) VALUES ('U31840', 'Ana 31840', 'ana31840@exemplo.com.br', 0)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) SELECT 'ROOT', 'Root', 0 WHERE NOT EXISTS (SELECT 1 FROM Usuarios WHERE Login_usr = 'ROOT')")
        Dim gravar = Function(acao As Integer, login As String, email As String, campos As String) api.Postar("Usuarios/GravarUsuario", "{""tipo_acao"":" & acao & ",""usr"":{" & campos &
            """UsrInfo"":{""Login_usr"":""" & login & """,""Nome_usr"":""Outro"",""Email_usr"":""" & email & """,""Status_usr"":0,""Anexos_usr"":0,""CodPes_usr"":0,""RepresentaGrupo_usr"":0," &
            """DataCad_usr"":""2024-01-01"",""DataAlt_usr"":""2024-01-01"",""DataloginUau_usr"":""2024-01-01""}}}")

        Assert.Contains("O e-mail do usuário não pode ficar vazio.", gravar(0, "U31841", "", ""))
        Assert.Contains("Email inválido.", gravar(0, "U31841", "sem-arroba", ""))
        Assert.Contains("O login do usuáro não pode ser alterado.", gravar(1, "U31849", "u31849@exemplo.com.br", ""))
        Assert.Contains("O usuário ROOT não pode ser inativado!", gravar(1, "ROOT", "root@exemplo.com.br", """MarcouInativarUsuario"":true,"))
        Assert.Contains("O usuário ROOT não pode ser inativado!", gravar(1, "root", "root@exemplo.com.br", """MarcouInativarUsuario"":true,"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Usuarios WHERE Login_usr = 'ROOT' AND Nome_usr = 'Outro'")))
        Assert.Contains("O e-mail do usuário não pode ser apagado!", gravar(1, "U31840", "", """EmailOriginal"":""ana31840@exemplo.com.br"","))
        Assert.Equal("Ana 31840 ana31840@exemplo.com.br", CStr(api.Executar("SELECT Nome_usr + ' ' + Email_usr FROM Usuarios WHERE Login_usr IN ('U31840', 'U31841', 'U31849')")))
    End Sub

    ''' <summary>
    ''' Copying another user's rights is refused, naming the programs, while the user copied from holds rights in programs
    ''' no longer registered; the user's own rights stay as they were.
    ''' </summary>
    <Fact>
    Public Sub CopiaDePermissoesRecusadaComProgramaNaoCadastrado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31910', 'Destino 31910', 0), ('U31911', 'Origem 31911', 0)")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U31910', 'PRG31910', 2), ('U31911', 'PRG31911', 2)")
        Dim corpo = JsonConvert.SerializeObject(New With {.usr = New With {.LoginUsrOrigem = "U31911", .CopiaPermissaoUsuario = True,
            .UsrInfo = New With {.Login_usr = "U31910", .Nome_usr = "Destino 31910", .Status_usr = 0, .Anexos_usr = 0, .CodPes_usr = 0, .RepresentaGrupo_usr = 0,
                .DataCad_usr = "2024-01-01", .DataAlt_usr = "2024-01-01", .DataloginUau_usr = "2024-01-01"}}})

        Dim resposta = JObject.Parse(api.Postar("Usuarios/CopiarPerfilDeOutroUsuario", corpo))
        Assert.False(resposta.Value(Of Boolean)("Sucesso"))
        Assert.Contains("vinculado aos seguintes programas de permissão não cadastrados: PRG31911", resposta.Value(Of String)("Mensagem"))
        Assert.Equal("PRG31910", CStr(api.Executar("SELECT Prog_up FROM UsrProg WHERE User_up = 'U31910'")))
    End Sub

    ''' <summary>
    ''' Rights copied from another user are logged as given by the one who changes the user, not by the user itself, and only
    ''' for the programs copied: a right in an inactive program, which is not copied, is not logged as given.
    ''' </summary>
    <Fact>
    Public Sub CopiaDePermissoesRegistraQuemAlterou()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U50020', 'Destino', 0), ('U50021', 'Origem', 0)")
        api.Executar("INSERT INTO Programas (Cod_prg, Tit_prg, AtInat_prg) VALUES ('P50020', 'Programa 50020', 0), ('P50047', 'Inativo 50047', 1)")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U50021', 'P50020', 2), ('U50021', 'P50047', 2)")
        Dim corpo = JsonConvert.SerializeObject(New With {.usr = New With {.LoginUsrOrigem = "U50021", .CopiaPermissaoUsuario = True,
            .UsrInfo = New With {.Login_usr = "U50020", .Nome_usr = "Destino", .Status_usr = 0, .Anexos_usr = 0, .CodPes_usr = 0, .RepresentaGrupo_usr = 0,
                .UsrAlt_Usr = "ADM50020", .DataCad_usr = "2024-01-01", .DataAlt_usr = "2024-01-01", .DataloginUau_usr = "2024-01-01"}}})

        Assert.True(JObject.Parse(api.Postar("Usuarios/CopiarPerfilDeOutroUsuario", corpo)).Value(Of Boolean)("Sucesso"))
        Assert.Equal("1 P50020 ADM50020", api.Executar("SELECT CAST(COUNT(*) AS varchar) + ' ' + MAX(Prog_LogPerm) + ' ' + MAX(UsrCad_LogPerm) FROM LogPermissao WHERE UsrPerm_LogPerm = 'U50020'"))
    End Sub

    ''' <summary>A user with an open pendency is not made its group's representative: the refusal tells why, and the user stays as it was.</summary>
    <Fact>
    Public Sub UsuarioComPendenciaNaoViraRepresentanteDoGrupo()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, Grupo_usr, RepresentaGrupo_usr) VALUES ('U50030', 'Ana', 'a@x.com.br', 0, 'G5003', 0)")
        api.Executar("INSERT INTO Pendencia (Num_pen, QdoL_pen, QuemR_Pen, Status_pen) VALUES (32753, '2024-01-01', 'U50030', 0)")
        Dim corpo = "{""tipo_acao"":1,""usr"":{""EmailOriginal"":""a@x.com.br"",""UsrInfo"":{""Login_usr"":""U50030"",""Nome_usr"":""Ana"",""Email_usr"":""a@x.com.br"",""Status_usr"":0," &
            """Anexos_usr"":0,""CodPes_usr"":0,""Grupo_usr"":""G5003"",""RepresentaGrupo_usr"":1,""DataCad_usr"":""2024-01-01"",""DataAlt_usr"":""2024-01-01"",""DataloginUau_usr"":""2024-01-01""}}}"

        Assert.Contains("Há pendência para o usuário/representante do grupo", api.Postar("Usuarios/GravarUsuario", corpo))
        Assert.Equal(0, CInt(api.Executar("SELECT RepresentaGrupo_usr FROM Usuarios WHERE Login_usr = 'U50030'")))
    End Sub

    ''' <summary>A user of a group that has a representative is not made its representative too: the refusal names the one it has.</summary>
    <Fact>
    Public Sub SegundoRepresentanteDoGrupoRecusado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, Grupo_usr, RepresentaGrupo_usr) VALUES ('U50010', 'Ana', 'a@x.com.br', 0, 'G5001', 1), ('U50011', 'Beto', 'b@x.com.br', 0, 'G5001', 0)")
        Dim corpo = "{""tipo_acao"":1,""usr"":{""EmailOriginal"":""b@x.com.br"",""UsrInfo"":{""Login_usr"":""U50011"",""Nome_usr"":""Beto"",""Email_usr"":""b@x.com.br"",""Status_usr"":0," &
            """Anexos_usr"":0,""CodPes_usr"":0,""Grupo_usr"":""G5001"",""RepresentaGrupo_usr"":1,""DataCad_usr"":""2024-01-01"",""DataAlt_usr"":""2024-01-01"",""DataloginUau_usr"":""2024-01-01""}}}"

        Assert.Contains("O grupo G5001 já possui representante: U50010", api.Postar("Usuarios/GravarUsuario", corpo))
        Assert.Equal(0, CInt(api.Executar("SELECT RepresentaGrupo_usr FROM Usuarios WHERE Login_usr = 'U50011'")))
    End Sub

    ''' <summary>A user placed in two departments is not made a department's representative: the refusal tells why, and the user stays as it was.</summary>
    <Fact>
    Public Sub UsuarioEmDoisDepartamentosNaoViraRepresentante()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('U50040', 'Ana', 'a@x.com.br', 0, 0, 0)")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul) VALUES ('U50040', 'D5004', 'C5004'), ('U50040', 'D5005', 'C5004')")
        Dim corpo = "{""tipo_acao"":1,""usr"":{""EmailOriginal"":""a@x.com.br"",""Departamento"":""D5004"",""UsrInfo"":{""Login_usr"":""U50040"",""Nome_usr"":""Ana"",""Email_usr"":""a@x.com.br"",""Status_usr"":0," &
            """Anexos_usr"":0,""CodPes_usr"":0,""RepresentaGrupo_usr"":0,""RepresentaDepartamento_usr"":true,""DataCad_usr"":""2024-01-01"",""DataAlt_usr"":""2024-01-01"",""DataloginUau_usr"":""2024-01-01""}}}"

        Assert.Contains("Para representar o departamento, o usuário deve estar lotado, obrigatoriamente, em apenas 1(um) departamento!", api.Postar("Usuarios/GravarUsuario", corpo))
        Assert.Equal(0, CInt(api.Executar("SELECT RepresentaDepartamento_usr FROM Usuarios WHERE Login_usr = 'U50040'")))
    End Sub

    ''' <summary>A user of a department that has a representative is not made its representative too: the refusal names the one it has.</summary>
    <Fact>
    Public Sub SegundoRepresentanteDoDepartamentoRecusado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('U68000', 'Ana', 'a@x.com.br', 0, 0, 1), ('U68001', 'Beto', 'b@x.com.br', 0, 0, 0)")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul) VALUES ('U68000', 'D6800', 'C6800'), ('U68001', 'D6800', 'C6800')")
        Dim corpo = "{""tipo_acao"":1,""usr"":{""EmailOriginal"":""b@x.com.br"",""Departamento"":""D6800"",""UsrInfo"":{""Login_usr"":""U68001"",""Nome_usr"":""Beto"",""Email_usr"":""b@x.com.br"",""Status_usr"":0," &
            """Anexos_usr"":0,""CodPes_usr"":0,""RepresentaGrupo_usr"":0,""RepresentaDepartamento_usr"":true,""DataCad_usr"":""2024-01-01"",""DataAlt_usr"":""2024-01-01"",""DataloginUau_usr"":""2024-01-01""}}}"

        Assert.Contains("já possui representante: U68000", api.Postar("Usuarios/GravarUsuario", corpo))
        Assert.Equal(0, CInt(api.Executar("SELECT RepresentaDepartamento_usr FROM Usuarios WHERE Login_usr = 'U68001'")))
    End Sub

    ''' <summary>A user responsible in the active (AtInat 0) web service configuration is not made inactive: the refusal tells where to change it.</summary>
    <Fact>
    Public Sub ResponsavelDoAtendimentoWebNaoInativado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, RepresentaGrupo_usr) VALUES ('U66500', 'Ana', 'a@x.com.br', 0, 0)")
        api.Executar("INSERT INTO ConfigAtendimentoUAUWEB (AtInat_CfgAtdWeb, UsrResp_CfgAtdWeb, NumCanalComunicacao_CfgAtdWeb) VALUES (0, 'U66500', 66500)")
        Dim corpo = "{""tipo_acao"":1,""usr"":{""MarcouInativarUsuario"":true,""EmailOriginal"":""a@x.com.br"",""UsrInfo"":{""Login_usr"":""U66500"",""Nome_usr"":""Ana"",""Email_usr"":""a@x.com.br"",""Status_usr"":1," &
            """RepresentaGrupo_usr"":0,""DataAlt_usr"":""2024-01-01""}}}"

        Try
            Assert.Contains("está sendo utilizado no cadastro de atendimento", api.Postar("Usuarios/GravarUsuario", corpo))
            Assert.Equal(0, CInt(api.Executar("SELECT Status_usr FROM Usuarios WHERE Login_usr = 'U66500'")))
        Finally
            api.Executar("DELETE FROM ConfigAtendimentoUAUWEB WHERE UsrResp_CfgAtdWeb = 'U66500'")
        End Try
    End Sub

    ''' <summary>A login no user has does not use the security module: the answer is false, not a server error.</summary>
    <Fact>
    Public Sub LoginSemUsuarioNaoUsaOModuloSeguranca()
        Assert.Equal("false", api.Postar("Usuarios/VerificaPermissaoModuloSeguranca", "{""login"":""U50060""}"))
    End Sub

    ''' <summary>A user read by its login (as for the root's e-mail) is answered alone, with its e-mail.</summary>
    <Fact>
    Public Sub UsuarioEOSeuEmailSaoLidosPeloLogin()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U25530', 'Raiz 25530', 0, 'raiz25530@exemplo.com.br'), ('U25531', 'Outro 25531', 0, 'outro25531@exemplo.com.br')")

        Dim usuarios = CType(JArray.Parse(api.Postar("Usuarios/ConsultarEmailRoot", "{""login"":""U25530""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"U25530 raiz25530@exemplo.com.br"}, usuarios.Select(Function(u) $"{u("Login_usr")} {u("Email_usr")}"))
    End Sub

    ''' <summary>The companies and works of a user: its work in progress with the company's name; its halted work (Paralizada) and another user's work are left out.</summary>
    <Fact>
    Public Sub EmpresasEObrasDoUsuarioDeixamDeForaAObraParalisada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (25532, 'Empresa 25532')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (25532, 'V2553', 'Em curso 25532', 0), (25532, 'V2554', 'Parada 25532', 1), (25532, 'V2555', 'Alheia 25532', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U25532', 25532, 'V2553'), ('U25532', 25532, 'V2554'), ('U25533', 25532, 'V2555')")

        Dim obras = CType(JArray.Parse(api.Postar("Usuarios/ConsultarEmpresasObrasDoUsuario", "{""usuario"":""U25532""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"25532 Empresa 25532 V2553 Em curso 25532"}, obras.Select(Function(o) $"{o("Codigo_emp")} {o("Desc_emp")} {o("Cod_obr")} {o("Descr_obr")}"))
    End Sub

    ''' <summary>The companies of a user, once each however many of its works it holds, in the order of their names; another user's company is left out.</summary>
    <Fact>
    Public Sub EmpresasDoUsuarioVemUmaVezCadaPorNome()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (25534, 'Zeta 25534'), (25535, 'Alfa 25535'), (25536, 'Beta 25536')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U25534', 25534, 'V2556'), ('U25534', 25534, 'V2557'), ('U25534', 25535, 'V2558'), ('U25535', 25536, 'V2559')")

        Dim empresas = CType(JArray.Parse(api.Postar("Usuarios/ConsultarEmpresasDoUsuario", "{""usuario"":""U25534""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"25535 Alfa 25535", "25534 Zeta 25534"}, empresas.Select(Function(e) $"{e("Codigo_emp")} {e("Desc_emp")}"))
    End Sub

    ''' <summary>The mobile list of a user's companies and works gives each work's company code and name and the work's code and name, the halted work left out.</summary>
    <Fact>
    Public Sub ListaMovelDeEmpresasEObrasDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (25537, 'Empresa 25537')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (25537, 'V2560', 'Torre 25537', 0), (25537, 'V2561', 'Parada 25537', 1)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U25537', 25537, 'V2560'), ('U25537', 25537, 'V2561')")

        Assert.Equal({"25537 Empresa 25537 V2560 Torre 25537"}, JArray.Parse(api.Postar("Usuarios/RetornarEmpresasObrasUsuario", "{""usuario"":""U25537""}")).
            Select(Function(o) $"{o("Codigo_emp")} {o("Desc_emp")} {o("Cod_obr")} {o("Descr_obr")}"))
    End Sub

    ''' <summary>A login no user has is answered with no user, and whether the asker may edit, not with a server error.</summary>
    <Fact>
    Public Sub LoginSemUsuarioRetornaUsuarioVazio()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, UsarSeguranca_Usr) VALUES ('U31150', 'Ana 31150', 0, 1)")

        Dim usuario = JObject.Parse(api.Postar("Usuarios/RetornaUsuario", "{""usuario"":""U31159"",""usuarioLogado"":""U31150""}"))
        Assert.Equal(JTokenType.Null, usuario("Usuario").Type)
        Assert.True(usuario.Value(Of Boolean)("permissaoEdit"))
    End Sub

    ''' <summary>
    ''' A user read by its login, by its directory login or as for the root's e-mail, routes open before sign-in, is answered
    ''' with its e-mail but without its passwords (the system's and the site's).
    ''' </summary>
    <Fact>
    Public Sub UsuarioLidoAntesDoLoginVemSemAsSenhas()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr, UsuarioAD_usr, SenhaSiteuau_usr) VALUES ('U12200', 'Ana 12200', 0, 'ana12200@exemplo.com.br', 'ana.ad12200', 'SITE12200')")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U12200"",""senha"":""Casa2024""}")

        For Each resposta In {api.Postar("Usuarios/ConsultarEmailRoot", "{""login"":""U12200""}"), api.Postar("Usuarios/ConsultaUsuarioPeloLogin", "{""login"":""U12200""}"),
                              api.Postar("Usuarios/ConsultarUsuarioPorLoginAD", "{""loginusuarioa_d"":""ana.ad12200""}")}
            Dim usuarios = CType(JArray.Parse(resposta)(0), JObject).Properties().First().Value.Skip(1)
            Assert.Equal({"U12200 ana12200@exemplo.com.br"}, usuarios.Select(Function(u) $"{u("Login_usr")} {u("Email_usr")}"))
            Assert.DoesNotContain("senha", resposta.ToLower())
        Next
    End Sub
End Class
