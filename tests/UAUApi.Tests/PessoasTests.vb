Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class PessoasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' Posts a new natural person to Pessoas/GravarPessoa, registered by usuario on 2024-01-10: pf holds the fields of info_pesfis
    ''' after cod_pf and sexo_pf, extraPes more fields of info_pes and resto the parts after info_pesfis.
    ''' </summary>
    Private Function GravarPessoaFisica(nome As String, cpf As String, usuario As String, pf As String, Optional extraPes As String = "", Optional resto As String = "") As String
        Return api.Postar("Pessoas/GravarPessoa", "{""info_pes"":{""cod_pes"":0,""nome_pes"":""" & nome & """,""tipo_pes"":0,""cpf_pes"":""" & cpf & """,""status_pes"":1," & extraPes &
            """dtcad_pes"":""2024-01-10"",""usrcad_pes"":""" & usuario & """,""atinat_pes"":0,""cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false}," &
            """info_pesfis"":{""cod_pf"":0,""sexo_pf"":1," & pf & "}" & resto & "}")
    End Function

    ''' <summary>
    ''' The quick search finds the people whose name (or e-mail, document, address) holds the term, also when its text begins
    ''' with the "+" that separates its terms ("+quintela"): the empty term adds nothing; the LGPD audit logs each one shown,
    ''' once, as consulted (0) in the API's people context (500).
    ''' </summary>
    <Fact>
    Public Sub BuscaRapidaTrazAsPessoasCujoNomeContemOTermo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (601, 'Ana Quintela', 0), (602, 'Bruno Lima', 0), (603, 'Carla Quintela', 1)")

        Dim linhas = JArray.Parse(api.Postar("Pessoas/BuscaRapidaPes", "{""valor"": ""+quintela""}"))(0)("Table").Skip(1)
        Assert.Equal({"601", "603"}, linhas.Select(Function(l) CStr(l("Cod_pes"))))
        Assert.Equal("2 601 603", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MIN(CodPes_PLog) AS VARCHAR) + ' ' + CAST(MAX(CodPes_PLog) AS VARCHAR) FROM PesLogAudit WHERE CodPes_PLog IN (601, 602, 603) AND Acao_PLog = 0 AND CodClgpd_Plog = 500"))
    End Sub

    ''' <summary>
    ''' A new natural person is saved under the next code, which the answer hands back, with its individual data; married
    ''' under the fourth regime (3, participação final nos aquestos) and sent in a stable union (uniaoestavel_pf true), it is
    ''' saved with the regime and the flag set.
    ''' </summary>
    <Fact>
    Public Sub PessoaFisicaGravadaRecebeCodigoNovoComSeusDados()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('CADPES', 'Cadastro')")
        ' The next code is the highest one plus one: with no person at all there is none.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (604, 'Davi Mota')")
        Dim corpo = "{""info_pes"":{""cod_pes"":0,""nome_pes"":""Elisa Rocha"",""tipo_pes"":0,""cpf_pes"":""86288366757"",""status_pes"":1," &
            """dtnasc_pes"":""1992-03-04"",""dtcad_pes"":""2024-01-10"",""usrcad_pes"":""CADPES"",""atinat_pes"":0," &
            """cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false},""info_pesfis"":{""cod_pf"":0,""sexo_pf"":1,""estciv_pf"":1,""regcasamento_pf"":3,""uniaoestavel_pf"":true}}"
        Dim texto = api.Postar("Pessoas/GravarPessoa", corpo)

        Dim codigo = JObject.Parse(texto).Value(Of Integer)("CodigoPessoa")
        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal("Elisa Rocha", api.Executar($"SELECT Nome_pes FROM Pessoas WHERE Cod_pes = {codigo} AND Cpf_pes = '86288366757'"))
        Assert.Equal("1 3 1", api.Executar($"SELECT CAST(Sexo_pf AS VARCHAR) + ' ' + CAST(RegCasamento_pf AS VARCHAR) + ' ' + CAST(CAST(UniaoEstavel_pf AS INT) AS VARCHAR) FROM PesFis WHERE Cod_pf = {codigo}"))
        ' The LGPD audit logs the inclusion (1) in the people context (200) under the person's code, none under a prospect's.
        Assert.Equal("1 200 -", api.Executar($"SELECT CAST(Acao_PLog AS VARCHAR) + ' ' + CAST(CodClgpd_Plog AS VARCHAR) + ' ' + ISNULL(CAST(CodProspect_PLog AS VARCHAR), '-') FROM PesLogAudit WHERE CodPes_PLog = {codigo}"))
    End Sub

    ''' <summary>
    ''' A phone of a person whose sensitive data are locked by the LGPD (BloqueioLgpd_Pes 1) is kept, the refusal giving the
    ''' law's notice, and nothing is logged; an unlocked person's phone is deleted and the audit logs the exclusion (3) in the
    ''' phone context (201) under the person's code.
    ''' </summary>
    <Fact>
    Public Sub TelefoneDePessoaBloqueadaPelaLgpdFicaEExclusaoVaiParaOLog()
        api.Permitir("GETELPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, BloqueioLgpd_Pes) VALUES (30800, 'Rita Lima', 0, 1), (30801, 'Caio Lima', 0, 0)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Ram_tel, Tipo_tel, Principal_tel) VALUES (30800, '3080000', '62', '', 0, 0), (30801, '3080100', '62', '', 0, 0)")
        Dim excluir = Function(pessoa As Integer) api.Cliente.PostAsync("api/v1/Pessoas/ExcluirTelefone", New StringContent(
            $"{{""Numero"":{pessoa},""Telefones"":[{{""DDD"":""62"",""Telefone"":""{pessoa}00""}}]}}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Contains("LEI N. 13.709 (LGPD)", excluir(30800).Content.ReadAsStringAsync().Result)
        Assert.Equal(Net.HttpStatusCode.OK, excluir(30801).StatusCode)
        Assert.Equal("1 30800", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MAX(Pes_tel) AS VARCHAR) FROM PesTel WHERE Pes_tel IN (30800, 30801)"))
        Assert.Equal("3 201 -", api.Executar("SELECT CAST(Acao_PLog AS VARCHAR) + ' ' + CAST(CodClgpd_Plog AS VARCHAR) + ' ' + ISNULL(CAST(CodProspect_PLog AS VARCHAR), '-') FROM PesLogAudit WHERE CodPes_PLog = 30801"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PesLogAudit WHERE CodPes_PLog = 30800")))
    End Sub

    ''' <summary>
    ''' A person's phones: a new one is put in and a stored one changed in one request; a principal one beside the stored
    ''' principal is refused; the phones are read back; a stored one asked to be deleted is deleted.
    ''' </summary>
    <Fact>
    Public Sub TelefonesDaPessoaSaoMantidosConsultadosEExcluidos()
        api.Permitir("GETELPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (10030, 'Iara Fontes', 0)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Ram_tel, Tipo_tel, Principal_tel) VALUES (10030, '32210030', '62', '', 0, 0)")

        api.Postar("Pessoas/ManterTelefone", "{""Numero"":10030,""Telefones"":[{""DDD"":""62"",""Telefone"":""32210030"",""Complemento"":""ramal 5"",""Tipo"":0,""Principal"":0}," &
                   "{""DDD"":""62"",""Telefone"":""999910030"",""Complemento"":"""",""Tipo"":2,""Principal"":1}]}")
        Assert.Equal("ramal 5", api.Executar("SELECT Ram_tel FROM PesTel WHERE Pes_tel = 10030 AND Fone_tel = '32210030'"))
        Assert.Equal(2, CInt(api.Executar("SELECT Tipo_tel FROM PesTel WHERE Pes_tel = 10030 AND Ddd_tel = '62' AND Fone_tel = '999910030'")))
        Assert.Equal({"32210030 ramal 5 0", "999910030  1"}, JArray.Parse(api.Postar("Pessoas/ConsultarTelefones", "{""Numero"":10030}")).
            Select(Function(t) $"{t("Telefone")} {t("Complemento")} {t("Principal")}").OrderBy(Function(t) t))

        Dim outroPrincipal = api.Cliente.PostAsync("api/v1/Pessoas/ManterTelefone", New StringContent(
            "{""Numero"":10030,""Telefones"":[{""DDD"":""11"",""Telefone"":""40010030"",""Tipo"":0,""Principal"":1}]}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("Já existe um telefone principal para esse cliente.", outroPrincipal.Content.ReadAsStringAsync().Result)

        api.Postar("Pessoas/ExcluirTelefone", "{""Numero"":10030,""Telefones"":[{""DDD"":""62"",""Telefone"":""999910030""}]}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PesTel WHERE Pes_tel = 10030 AND Fone_tel = '999910030'")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM PesTel WHERE Pes_tel = 10030 AND Fone_tel = '32210030'")))
    End Sub

    ''' <summary>
    ''' A person's bank accounts: a new one is saved, then made the default in place of the former default (as the accounts
    ''' read back show), which can then be deleted by a user with the delete right in GEBCOPES, the program the route's
    ''' siblings on the same accounts check, and none in GECCOR; the delete takes out the bank data of the payment installments
    ''' paid to that account alone: an installment paid to the same account number at another branch keeps its bank data.
    ''' Each of the three routes leaves a comment on the person and marks it in the person's attachments, as the read shows.
    ''' </summary>
    <Fact>
    Public Sub ContaBancariaEGravadaFeitaPadraoConsultadaEAAntigaExcluida()
        api.Permitir("GEBCOPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (10040, 'Joel Prates', 0)")
        ' A bank's number has at most four digits, so it can't be in this class's range of keys.
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) SELECT 9910, 'Banco 9910' WHERE NOT EXISTS (SELECT 1 FROM Bancos WHERE Numero_banco = 9910)")
        api.Executar("INSERT INTO PesBanco (Pes_pcb, Banco_pcb, Agencia_pcb, Conta_pcb, Padrao_pcb, NomeAg_pcb, TipoConta_pcb, DebitoAutomatico_pcb) VALUES " &
                     "(10040, 9910, '0001', '5000-1', 1, 'Centro', 0, 0), (10040, 9910, '0002', '5000-1', 0, 'Norte', 0, 0)")
        api.Executar("INSERT INTO DadosBancarioParcProc (Empresa_dbp, Obra_dbp, NumProc_dbp, NumParcProc_dbp, CodPessoa_dbp, Banco_dbp, Agencia_dbp, Conta_dbp) VALUES " &
                     "(15511, 'H5511', 15511, 1, 10040, 9910, '0001', '5000-1'), (15511, 'H5511', 15511, 2, 10040, 9910, '0002', '5000-1')")

        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) " &
                     "SELECT 'PESSOAS', 'Pessoas', 'Anexos_pes', '', 'Cod_pes' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'PESSOAS')")
        ' Each route leaves a comment on the person, which marks the person's attachments (bit 1), cleared before each route.
        Dim anexos = Function() CStr(JObject.Parse(api.Postar("Pessoas/ConsultarPessoasPorChave", "{""codigo_pessoa"":10040}")).GetValue("anexos_pes", StringComparison.OrdinalIgnoreCase))
        Dim limparAnexos = Sub() api.Executar("UPDATE Pessoas SET Anexos_pes = 0 WHERE Cod_pes = 10040")

        api.Postar("Pessoas/GravarContaBancaria", "{""codigoPessoa"":10040,""banco"":9910,""agencia"":""0002"",""conta"":""6000-2"",""nomeAgencia"":""Norte"",""tipo"":0,""padrao"":false}")
        Assert.Equal("Norte", api.Executar("SELECT NomeAg_pcb FROM PesBanco WHERE Pes_pcb = 10040 AND Banco_pcb = 9910 AND Agencia_pcb = '0002' AND Conta_pcb = '6000-2' AND Padrao_pcb = 0"))
        Assert.Equal("1", anexos())
        limparAnexos()

        api.Postar("Pessoas/AlterarContaPadrao", "{""CodigoPessoa"":10040,""CodigoBanco"":9910,""Agencia"":""0002"",""Conta"":""6000-2""}")
        Assert.Equal("6000-2", api.Executar("SELECT Conta_pcb FROM PesBanco WHERE Pes_pcb = 10040 AND Padrao_pcb = 1"))
        Assert.Equal("1", anexos())
        limparAnexos()
        Assert.Equal({"0001 5000-1 False", "0002 5000-1 False", "0002 6000-2 True"}, JArray.Parse(api.Postar("Pessoas/ConsultarContasBancarias", "{""codigo"":""10040""}")).
            Select(Function(c) $"{c("agencia")} {c("conta")} {c("padrao")}").OrderBy(Function(c) c))

        Assert.Contains("Deletado com sucesso!", api.Postar("Pessoas/ExcluirBancoEContaPorChave", "{""codigoPessoa"":10040,""banco"":9910,""agencia"":""0001"",""conta"":""5000-1""}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PesBanco WHERE Pes_pcb = 10040 AND Agencia_pcb = '0001'")))
        Assert.Equal("1", anexos())
        Assert.Equal("2 0002", api.Executar("SELECT CAST(NumParcProc_dbp AS VARCHAR) + ' ' + Agencia_dbp FROM DadosBancarioParcProc WHERE CodPessoa_dbp = 10040"))
    End Sub

    ''' <summary>A customer's pending web sign-up is kept with its password ciphered and deleted by person and login.</summary>
    <Fact>
    Public Sub CadastroPendenteNoPortalEGravadoCifradoEExcluido()
        api.Postar("Pessoas/GravarUsuarioPendenteUauWeb", "{""info"":{""codpes_upweb"":10050,""login_upweb"":""lia10050"",""senha_upweb"":""123456"",""datasoliccad_upweb"":""2024-06-01""}}")
        Dim senha = CStr(api.Executar("SELECT Senha_upweb FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 10050 AND Login_upweb = 'lia10050'"))
        Assert.False(String.IsNullOrEmpty(senha))
        Assert.NotEqual("123456", senha)

        api.Postar("Pessoas/ExcluirUsuarioPendenteUauWebPorChave", "{""codigo_pessoa"":""10050"",""login"":""lia10050""}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 10050")))
    End Sub

    ''' <summary>
    ''' A pending web sign-up saved again under its person and login is changed in place, its new password ciphered as a new
    ''' sign-up's would be and its request date the new one; the person's sign-up under another login stays.
    ''' </summary>
    <Fact>
    Public Sub CadastroPendenteGravadoDeNovoEAlteradoNoLugar()
        api.Executar("INSERT INTO UsuarioPendenteUauWeb (CodPes_upweb, Login_upweb, Senha_upweb, DataSolicCad_upweb) VALUES (25710, 'lia25710', 'X', '2024-06-01'), (25710, 'lia25711', 'Y', '2024-06-01')")
        Dim gravar = Sub(pessoa As Integer, login As String) api.Postar("Pessoas/GravarUsuarioPendenteUauWeb",
            "{""info"":{""codpes_upweb"":" & pessoa & ",""login_upweb"":""" & login & """,""senha_upweb"":""654321"",""datasoliccad_upweb"":""2024-07-01""}}")

        gravar(25710, "lia25710")
        gravar(25712, "lia25712")

        Assert.Equal("1 2024-07-01", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CONVERT(VARCHAR(10), MAX(DataSolicCad_upweb), 120) FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 25710 AND Login_upweb = 'lia25710'")))
        Assert.Equal(api.Executar("SELECT Senha_upweb FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 25712"), api.Executar("SELECT Senha_upweb FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 25710 AND Login_upweb = 'lia25710'"))
        Assert.Equal("Y 2024-06-01", CStr(api.Executar("SELECT Senha_upweb + ' ' + CONVERT(VARCHAR(10), DataSolicCad_upweb, 120) FROM UsuarioPendenteUauWeb WHERE CodPes_upweb = 25710 AND Login_upweb = 'lia25711'")))
    End Sub

    ''' <summary>A person's portal access takes the login, e-mail and ciphered password given; a password not of six characters is refused.</summary>
    <Fact>
    Public Sub AcessoAoPortalDaPessoaEAlteradoESenhaForaDoTamanhoERecusada()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (10051, 'Rui Matos', 0)")

        api.Postar("Pessoas/AlterarPessoaAcessoPortal", "{""codigo_pessoa"":10051,""login"":""rui10051"",""senha"":""654321"",""email"":""rui@exemplo.com.br""}")
        Assert.Equal("rui10051 rui@exemplo.com.br", api.Executar("SELECT Login_pes + ' ' + Email_pes FROM Pessoas WHERE Cod_pes = 10051 AND DataCadPortal_pes IS NOT NULL"))
        Dim senha = CStr(api.Executar("SELECT Senha_pes FROM Pessoas WHERE Cod_pes = 10051"))
        Assert.NotEqual("654321", senha)

        Dim recusada = api.Cliente.PostAsync("api/v1/Pessoas/AlterarPessoaAcessoPortal", New StringContent(
            "{""codigo_pessoa"":10051,""senha"":""12345""}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("A senha deve ter 6 caracteres.", recusada.Content.ReadAsStringAsync().Result)
        Assert.Equal(senha, api.Executar("SELECT Senha_pes FROM Pessoas WHERE Cod_pes = 10051"))
    End Sub

    ''' <summary>The signed-in customer's password change refused by the component (data locked under the LGPD) is answered with its message, not as done.</summary>
    <Fact>
    Public Sub SenhaDoClienteRecusadaPeloComponenteNaoEDadaComoAlterada()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Login_pes, BloqueioLgpd_Pes) VALUES (60200, 'Rita Sales', 0, 'TESTES', 1)")
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/AlterarSenhaCliente", New StringContent(
                "{""codigo_cliente"":60200,""senha"":""123456""}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
            Assert.Contains("Os dados sensíveis estão bloqueados", resposta)
        Finally
            api.Executar("UPDATE Pessoas SET Login_pes = NULL WHERE Cod_pes = 60200")
        End Try
    End Sub

    ''' <summary>Portal credentials asked by a signed-in user are created for the person of the CPF, birth date and e-mail sent.</summary>
    <Fact>
    Public Sub CredenciaisDoPortalCriadasComUsuarioLogado()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, DtNasc_pes, Email_pes) VALUES (10052, 'Ivo Neri', 0, '46312285049', '1990-01-02', 'ivo@exemplo.com.br')")

        api.Postar("Pessoas/CriarCredenciaisUAUWeb", "{""CPF"":""46312285049"",""DataNascimento"":""1990-01-02"",""Login"":""ivo.neri10052"",""Senha"":""123456"",""Email"":""ivo@exemplo.com.br""}")

        Assert.Equal("ivo.neri10052", api.Executar("SELECT Login_pes FROM Pessoas WHERE Cod_pes = 10052"))
    End Sub

    ''' <summary>
    ''' People read: by a name pattern and type (the company of the same name left out), by portal login (0 for none), and
    ''' by code with its data.
    ''' </summary>
    <Fact>
    Public Sub PessoasSaoConsultadasPorNomeLoginEChave()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, Login_pes) VALUES (10031, 'Tales 10031 Souza', 0, '52998224725', 'tales10031'), (10032, 'Tales 10031 Ltda', 1, '12345678000190', NULL)")

        Dim fisicas = CType(JArray.Parse(api.Postar("Pessoas/ConsultarPessoasPorNome", "{""nome"":""Tales 10031%"",""tipo_pessoa"":0}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({10031}, fisicas.Select(Function(p) CInt(p("Cod_pes"))))

        Assert.Equal("10031", api.Postar("Pessoas/BuscaCodigoPessoaPorLogin", "{""loginportal"":""tales10031""}"))
        Assert.Equal("0", api.Postar("Pessoas/BuscaCodigoPessoaPorLogin", "{""loginportal"":""ninguem10031""}"))

        Dim pessoa = JObject.Parse(api.Postar("Pessoas/ConsultarPessoasPorChave", "{""codigo_pessoa"":10032}"))
        Assert.Equal("Tales 10031 Ltda 12345678000190", $"{pessoa.GetValue("nome_pes", StringComparison.OrdinalIgnoreCase)} {pessoa.GetValue("cpf_pes", StringComparison.OrdinalIgnoreCase)}")
    End Sub

    ''' <summary>People of one document told apart by their birth date; without a date all of that document come.</summary>
    <Fact>
    Public Sub PessoasDoDocumentoPelaDataDeNascimento()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes, Dtnasc_pes) VALUES (15000, 'Ana 15000', '15000150001', '1980-05-06'), " &
            "(15001, 'Beto 15001', '15000150001', '1991-07-08'), (15002, 'Caio 15002', '15000150002', '1980-05-06')")

        Dim pessoas = Function(data As String) JArray.Parse(api.Postar("Pessoas/ConsultarPessoasPorCPFCNPJDataNascimento",
            "{""cpf_cnpj"":""15000150001""" & data & "}"))(0)("Pessoas").Skip(1).Select(Function(p) CInt(p("Cod_pes"))).OrderBy(Function(c) c)
        Assert.Equal({15000}, pessoas(",""data_nasc"":""1980-05-06"""))
        Assert.Equal({15000, 15001}, pessoas(""))
    End Sub

    ''' <summary>
    ''' Active people found by name, each with the salary of their record: an employee, and one with no quality record;
    ''' an inactive one and one marked neither client, supplier nor employee are left out.
    ''' </summary>
    <Fact>
    Public Sub PessoasAtivasPesquisadasComSeuSalario()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, AtInat_pes) VALUES (15070, 'Func15070 Ana', 0), (15071, 'Func15070 Beto', 0), (15072, 'Func15070 Caio', 1), (15073, 'Func15070 Dora', 0)")
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, Funcionario_Pes, Cliente_pes, Fornecedor_pes) VALUES (15070, 15000, 1, 0, 0), (15073, 15000, 0, 0, 0)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, Renda_SalF, Moeda_SalF) VALUES (15070, 1, 3000, 'R$')")

        Dim pagina = JObject.Parse(api.Postar("Pessoas/ConsultarPessoasFuncionariosAtivos", "{""Page"":1,""PageSize"":10,""SearchText"":""Func15070""}"))
        Assert.Equal({"15070 3000", "15071 0"}, pagina("Lista").Select(Function(p) $"{p("codPessoa")} {CDec(p("Renda"))}"))
        Assert.Equal(1, CInt(pagina("TotalPage")))
    End Sub

    ''' <summary>
    ''' Clients in arrears: a sale with installments due longer ago than the days asked comes once; a sale whose
    ''' installment is not yet due that long does not.
    ''' </summary>
    <Fact>
    Public Sub InadimplentesPorVendaComParcelaVencidaHaDias()
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Cliente_Prc, Data_Prc) VALUES " &
            "(15000, 'X1511', 15110, 1, 'P', 1, 15110, '2020-01-10'), (15000, 'X1511', 15110, 2, 'P', 1, 15110, '2020-02-10'), (15000, 'X1511', 15111, 1, 'P', 1, 15110, '2099-01-10')")

        Dim inadimplentes = CType(JArray.Parse(api.Postar("Pessoas/ConsultarPessoasInadimplentesUAU", "{""parcelasnao_conciliadas"":false,""qtd_dias"":30}"))(0), JObject)("Pessoas").
            Skip(1).Where(Function(p) CStr(p("Cliente_Prc")) = "15110")
        Assert.Equal({"X1511 15110 A Receber"}, inadimplentes.Select(Function(p) $"{p("Obra_Prc")} {p("NumVend_prc")} {p("StatusVenda")}"))
    End Sub

    ''' <summary>The people in a commission hierarchy, once each however many places they hold; others are left out.</summary>
    <Fact>
    Public Sub PessoasComEstruturaDeComissao()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15120, 'Ana 15120'), (15121, 'Beto 15121')")
        api.Executar("INSERT INTO HierarquiaIntegrante (CodHrq_hqi, CodCargo_hqi, CodPes_hqi) VALUES (15120, 'C1512', 15120), (15121, 'C1512', 15120)")

        Dim pessoas = CType(JArray.Parse(api.Postar("Pessoas/ConsultarPessoaComEstruturaComissao", ""))(0), JObject)("Pessoas").Skip(1).
            Select(Function(p) CInt(p("Cod_pes"))).Where(Function(c) c = 15120 OrElse c = 15121)
        Assert.Equal({15120}, pessoas)
    End Sub

    ''' <summary>
    ''' A portal login is free for the person who holds it and for an unused one; one held by another person, or asked for
    ''' by another pending user, is refused.
    ''' </summary>
    <Fact>
    Public Sub LoginDoPortalSoLivreSeNinguemMaisOUsa()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Login_pes) VALUES (15160, 'Ana 15160', 'login15160'), (15161, 'Beto 15161', NULL)")
        api.Executar("INSERT INTO UsuarioPendenteUauWeb (CodPes_upweb, Login_upweb, Senha_upweb) VALUES (15162, 'pend15162', 'x')")
        Dim validar = Function(login As String, pessoa As Integer) api.Cliente.PostAsync("api/v1/Pessoas/ValidaLoginAcessoUauWeb", New StringContent(
            "{""login"":""" & login & """,""codigo_pessoa"":""" & pessoa & """}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.OK, validar("login15160", 15160).StatusCode)
        Assert.Equal(Net.HttpStatusCode.OK, validar("livre15161", 15161).StatusCode)
        For Each usado In {"login15160", "pend15162"}
            Dim recusado = validar(usado, 15161)
            Assert.Equal(Net.HttpStatusCode.BadRequest, recusado.StatusCode)
            Assert.Equal("O Login informado está sendo utilizado por outra pessoa", recusado.Content.ReadAsStringAsync().Result)
        Next
    End Sub

    ''' <summary>
    ''' The advanced search joins its filters: people whose name holds the term and whose main address is in the state and
    ''' city asked for, with that address; one of another state is left out.
    ''' </summary>
    <Fact>
    Public Sub BuscaAvancadaJuntaNomeEEndereco()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (15170, 'Busca15170 Ana', 0), (15171, 'Busca15170 Beto', 0)")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, Cidade_pend, UF_pend) VALUES (15170, 0, 'Rua A', 'Campinas', 'SP'), (15171, 0, 'Rua B', 'Niteroi', 'RJ')")

        Dim pessoas = JArray.Parse(api.Postar("Pessoas/BuscaAvancadaPes", "{""nome"":""busca15170"",""email"":"""",""cpf"":"""",""endereco"":"""",""cidade"":""camp"",""uf"":""SP""}"))(0)("Table").Skip(1)
        Assert.Equal({"15170 Rua A  Campinas"}, pessoas.Select(Function(p) $"{p("Cod_pes")} {p("Endereco_pend")} {p("Cidade_pend")}"))
    End Sub

    ''' <summary>
    ''' The main holders of sales, open or received, each once however many sales they hold; a holder of another kind is
    ''' left out.
    ''' </summary>
    <Fact>
    Public Sub PessoasTitularesDeVendasAbertasERecebidas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15180, 'Ana 15180'), (15181, 'Beto 15181'), (15182, 'Caio 15182')")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES " &
            "(15000, 'X1518', 15180, 15180, 0), (15000, 'X1518', 15181, 15180, 0), (15000, 'X1518', 15180, 15182, 1)")
        api.Executar("INSERT INTO VendaRecClientes (Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc) VALUES (15000, 'X1518', 15182, 15181, 0)")

        Dim pessoas = CType(JArray.Parse(api.Postar("Pessoas/ConsultarPessoasComVenda", ""))(0), JObject)("Pessoas").Skip(1).
            Select(Function(p) CStr(p("Cod_pes"))).Where(Function(c) c.StartsWith("1518"))
        Assert.Equal({"15180", "15181"}, pessoas)
    End Sub

    ''' <summary>
    ''' A person sent as import XML (checked against the schema 004 ships) is written, with the rights the import asks for,
    ''' with the document, main address and phone given; sent again with another name, the same document changes that
    ''' person instead of adding one. XML the schema refuses (no FisJur) is answered 400.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoXmlGravaPessoaEDepoisAAltera()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        api.Permitir("GETELPES")
        ' A new person takes the highest code plus one: with no person at all there is none.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15500, 'Ja cadastrada 15500')")
        Dim xml = Function(nome As String) "<PessoaXSD><Pessoa><Descricao>" & nome & "</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>15500155083</Cpf></CpfCnpj>" &
            "<Endereco>Rua 15500</Endereco><Numero>10</Numero><Setor>Centro</Setor><Uf>GO</Uf><Cidade>Goiania</Cidade><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
            "<Codigo>0</Codigo><Telefones><Telefone><DDD>62</DDD><Fone>32155000</Fone><Tipo>0</Tipo><Principal>1</Principal></Telefone></Telefones>" &
            "<PessoaJuridica/><PessoaFisica><Valor>0</Valor></PessoaFisica></Pessoa></PessoaXSD>"
        Dim importar = Function(conteudo As String) api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau",
            New StringContent(JsonConvert.SerializeObject(New With {.xml = conteudo}), Text.Encoding.UTF8, "application/json")).Result

        Dim resposta = importar(xml("Importada 15500"))
        Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Dim codigo = CInt(api.Executar("SELECT Cod_pes FROM Pessoas WHERE Cpf_pes = '15500155083'"))
        Assert.Equal("Importada 15500", api.Executar($"SELECT Nome_pes FROM Pessoas WHERE Cod_pes = {codigo}"))
        Assert.Equal("Rua 15500 Goiania", api.Executar($"SELECT Endereco_pend + ' ' + Cidade_pend FROM PesEndereco WHERE CodPes_pend = {codigo} AND Tipo_pend = 0"))
        Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM PesTel WHERE Pes_tel = {codigo} AND Fone_tel LIKE '%32155000'")))

        resposta = importar(xml("Alterada 15500"))
        Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal($"1 {codigo} Alterada 15500", api.Executar("SELECT CAST(COUNT(*) AS varchar) + ' ' + CAST(MAX(Cod_pes) AS varchar) + ' ' + MAX(Nome_pes) FROM Pessoas WHERE Cpf_pes = '15500155083'"))

        Assert.Equal(Net.HttpStatusCode.BadRequest, importar("<PessoaXSD><Pessoa><Descricao>Sem FisJur</Descricao></Pessoa></PessoaXSD>").StatusCode)
    End Sub

    ''' <summary>
    ''' With CPF/CNPJ repeats refused (WNaoDuplicarCpfCnpj 'Sim'), a file holding a company whose CNPJ (55005050051149) has a
    ''' person's CPF (50050500511) among its digits is not taken as naming one document twice: both are imported.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoNaoTomaCpfContidoEmCnpjComoRepetido()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        Dim pessoa = Function(nome As String, fisJur As Integer, documento As String) $"<Pessoa><Descricao>{nome}</Descricao><FisJur>{fisJur}</FisJur><CpfCnpj>{documento}</CpfCnpj>" &
            "<Endereco>Rua 50050</Endereco><Numero>10</Numero><Setor>Centro</Setor><Uf>GO</Uf><Cidade>Goiania</Cidade><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
            "<Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Valor>0</Valor></PessoaFisica></Pessoa>"
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WNaoDuplicarCpfCnpj', 'Sim')")
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau", New StringContent(JsonConvert.SerializeObject(New With {.xml = "<PessoaXSD>" &
                pessoa("Empresa 50050", 1, "<Cnpj>55005050051149</Cnpj>") & pessoa("Pessoa 50050", 0, "<Cpf>50050500511</Cpf>") & "</PessoaXSD>"}), Text.Encoding.UTF8, "application/json")).Result
            Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WNaoDuplicarCpfCnpj'")
        End Try
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Cpf_pes IN ('55005050051149', '50050500511')")))
    End Sub

    ''' <summary>
    ''' With e-mails set not to be repeated (WPermiteEmailDuplicado 'NAO'), a file whose two people have e-mails of which one
    ''' only begins with the other (ana23801@exemplo.com and ana23801@exemplo.com.br) is not refused as naming one e-mail twice.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoComEmailQueSoComecaComODeOutraPessoaNaoERecusada()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        Dim pessoa = Function(nome As String, cpf As String, email As String) $"<Pessoa><Descricao>{nome}</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>{cpf}</Cpf></CpfCnpj>" &
            $"<Email>{email}</Email><Endereco>Rua 23801</Endereco><Numero>10</Numero><Setor>Centro</Setor><Uf>GO</Uf><Cidade>Goiania</Cidade><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
            "<Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Valor>0</Valor></PessoaFisica></Pessoa>"
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WPermiteEmailDuplicado', 'NAO')")
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau", New StringContent(JsonConvert.SerializeObject(New With {.xml = "<PessoaXSD>" &
                pessoa("Ana 23801", "23801238024", "ana23801@exemplo.com") & pessoa("Ana 23802", "23802238079", "ana23801@exemplo.com.br") & "</PessoaXSD>"}), Text.Encoding.UTF8, "application/json")).Result
            Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPermiteEmailDuplicado'")
        End Try
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Cpf_pes IN ('23801238024', '23802238079')")))
    End Sub

    ''' <summary>
    ''' An import refused for a person's data names that person (name - CPF) in each fault it reports: the CPF whose check
    ''' digits do not match and the sex outside 0 and 1; the currency longer than its 5 characters is named as the currency.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoRecusadaIdentificaAPessoa()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        Dim xml = "<PessoaXSD><Pessoa><Descricao>Pessoa 10900</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>10900109001</Cpf></CpfCnpj>" &
            "<Endereco>Rua 10900</Endereco><Numero>10</Numero><Setor>Centro</Setor><Uf>GO</Uf><Cidade>Goiania</Cidade><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
            "<Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Sexo>9</Sexo><Moeda>M10900</Moeda><Valor>0</Valor></PessoaFisica></Pessoa></PessoaXSD>"
        Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau",
            New StringContent(JsonConvert.SerializeObject(New With {.xml = xml}), Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Identificação do Registro: Pessoa 10900 - 10900109001O número do", texto)
        Assert.Contains("Identificação do Registro: Pessoa 10900 - 10900109001(''Sexo''", texto)
        Assert.Contains("Identificação do Registro: Pessoa 10900 - 10900109001(''Moeda'' verifique se  o valor ''M10900''", texto)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Cpf_pes = '10900109001'")))
    End Sub

    ''' <summary>
    ''' A bank account is refused with all its faults at once (no check digit, letters in the agency, an unknown bank and
    ''' person), when the person holds it already, and with automatic debit at a bank other than the four that allow it.
    ''' While the default account is in a shared collection no other account is made the default, nor is that one deleted;
    ''' an account with no check digit, or one the person does not hold, is not deleted either. A new default account of a
    ''' person whose data is locked under the LGPD is refused, and the default account stays the default.
    ''' </summary>
    <Fact>
    Public Sub ContaBancariaRecusadaPorDadosOuCobrancaCompartilhada()
        api.Permitir("GEBCOPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (31600, 'Lia Prado', 0)")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) SELECT 9931, 'Banco 9931' WHERE NOT EXISTS (SELECT 1 FROM Bancos WHERE Numero_banco = 9931)")
        api.Executar("INSERT INTO PesBanco (Pes_pcb, Banco_pcb, Agencia_pcb, Conta_pcb, Padrao_pcb, NomeAg_pcb, TipoConta_pcb, DebitoAutomatico_pcb) VALUES (31600, 9931, '0001', '3160-0', 1, 'Centro', 0, 0)")
        api.Executar("INSERT INTO CobrancaCompartilhadaConf (Num_cbc, EmpresaBanco_cbc, NumeroBanco_cbc, ContaBanco_cbc) VALUES (31600, 31, 9931, '9-1')")
        api.Executar("INSERT INTO CobrancaCompartilhada (NumCbc_ccp, Num_ccp, CodPesPcb_ccp, AgenciaPcb_ccp, ContaPcb_ccp, BancoPcb_ccp) VALUES (31600, 1, 31600, '0001', '3160-0', 9931)")
        Dim recusa = Function(rota As String, corpo As String) api.Cliente.PostAsync("api/v1/Pessoas/" & rota, New StringContent(corpo, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        Dim gravar = Function(campos As String) recusa("GravarContaBancaria", "{""codigoPessoa"":31600,""banco"":9931,""agencia"":""0001"",""tipo"":0," & campos & "}")
        Dim excluir = Function(conta As String) recusa("ExcluirBancoEContaPorChave", "{""codigoPessoa"":31600,""banco"":9931,""agencia"":""0001"",""conta"":""" & conta & """}")

        Dim faltas = recusa("GravarContaBancaria", "{""codigoPessoa"":31609,""banco"":9939,""agencia"":""00A1"",""conta"":""31609"",""tipo"":0}")
        For Each motivo In {"O Número da Conta - Dac deve estar", "A agência deve conter apenas números.", "O banco informado não existe", "A pessoa informada não existe"}
            Assert.Contains(motivo, faltas)
        Next
        Assert.Contains("Essa pessoa já possui essa agência e conta para o banco 9931.", gravar("""conta"":""3160-0"""))
        Assert.Contains("Débito Automático somente é permitido para os bancos:", gravar("""conta"":""3161-0"",""debitoAutomatico"":true"))
        Assert.Contains("Não é possível alterar a conta padrão, porque está vinculado a cobrança compartilhada. Empresa: 31 Banco credor: 9931 Conta credora: 9-1", gravar("""conta"":""3162-0"",""padrao"":true"))

        Assert.Contains("A conta informada não foi excluída por haver vínculo com cobrança compartilhada", excluir("3160-0"))
        Assert.Contains("O Número da Conta - Dac deve estar no seguinte formato", excluir("31600"))
        Assert.Contains("Não foram encontradas informações de banco e conta com os dados informados", excluir("3169-0"))
        Assert.Equal("3160-0 1", CStr(api.Executar("SELECT Conta_pcb + ' ' + CAST(Padrao_pcb AS VARCHAR) FROM PesBanco WHERE Pes_pcb = 31600")))
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, BloqueioLgpd_Pes) VALUES (77300, 'Ivo Prado', 0, 1)")
        api.Executar("INSERT INTO PesBanco (Pes_pcb, Banco_pcb, Agencia_pcb, Conta_pcb, Padrao_pcb, NomeAg_pcb, TipoConta_pcb, DebitoAutomatico_pcb) VALUES (77300, 9931, '0001', '7730-0', 1, 'Centro', 0, 0)")
        Assert.Contains("Os dados sensíveis estão bloqueados conforme os requisitos da LEI N. 13.709 (LGPD)",
                        recusa("GravarContaBancaria", "{""codigoPessoa"":77300,""banco"":9931,""agencia"":""0001"",""conta"":""7731-0"",""tipo"":0,""padrao"":true}"))
        Assert.Equal("7730-0 1", CStr(api.Executar("SELECT Conta_pcb + ' ' + CAST(Padrao_pcb AS VARCHAR) FROM PesBanco WHERE Pes_pcb = 77300")))
    End Sub

    ''' <summary>
    ''' ManterTelefone refuses an unknown person, a person whose data is locked under the LGPD, two principal phones at once,
    ''' a principal phone already stored, and one phone twice, also after another phone of the list; no phone is written.
    ''' </summary>
    <Fact>
    Public Sub TelefonesRecusadosPorPessoaBloqueioPrincipalOuRepeticao()
        api.Permitir("GETELPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, BloqueioLgpd_Pes) VALUES (31820, 'Rita Couto', 0, 0), (31821, 'Davi Couto', 0, 1)")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Ram_tel, Tipo_tel, Principal_tel) VALUES (31820, '32213182', '62', '', 0, 0)")
        Dim manter = Function(pessoa As Integer, telefones As String) api.Cliente.PostAsync("api/v1/Pessoas/ManterTelefone", New StringContent(
            "{""Numero"":" & pessoa & ",""Telefones"":[" & telefones & "]}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        Dim fone = Function(numero As String, principal As Integer) "{""DDD"":""62"",""Telefone"":""" & numero & """,""Tipo"":0,""Principal"":" & principal & "}"

        Assert.Contains("O código da pessoa informada não existe.", manter(31829, fone("40013182", 0)))
        Assert.Contains("Os dados sensíveis estão bloqueados conforme os requisitos da LEI N. 13.709 (LGPD)", manter(31821, fone("40013182", 0)))
        Assert.Contains("Permitido somente 1 telefone principal.", manter(31820, fone("40013182", 1) & "," & fone("40023182", 1)))
        Assert.Contains("Telefone: 62 32213182, já está cadastrado para o cliente.", manter(31820, fone("32213182", 1)))
        Assert.Contains("Não é possível inserir telefones duplicados!", manter(31820, fone("40013182", 0) & "," & fone("40013182", 0)))
        Assert.Contains("Não é possível inserir telefones duplicados!", manter(31820, fone("40077300", 0) & "," & fone("40013182", 0) & "," & fone("40013182", 0)))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PesTel WHERE Pes_tel = 31820 AND Fone_tel = '40077300'")))
        Assert.Equal("32213182 0", CStr(api.Executar("SELECT Fone_tel + ' ' + CAST(Principal_tel AS VARCHAR) FROM PesTel WHERE Pes_tel IN (31820, 31821)")))
    End Sub

    ''' <summary>A phone of the list is checked by its own validator (ManterTelefoneValidator): a 12-digit number is refused and not written.</summary>
    <Fact>
    Public Sub TelefoneDaListaComMaisDe11DigitosERecusado()
        api.Permitir("GETELPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (40145, 'Otavio Lima', 0)")
        Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ManterTelefone", New StringContent(
            "{""Numero"":40145,""Telefones"":[{""DDD"":""62"",""Telefone"":""324014500000"",""Tipo"":0,""Principal"":0}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("O número do telefone não pode passar de 11 dígitos.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PesTel WHERE Pes_tel = 40145")))
    End Sub

    ''' <summary>A natural person born in a city the system does not hold in the given state is refused, and nobody is saved.</summary>
    <Fact>
    Public Sub NaturalidadeNaoCadastradaERecusada()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U45003', 'Cadastro 45003')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (45003, 'Base 45003')")
        Dim texto = GravarPessoaFisica("Iara 45003", "45003450001", "U45003", """estciv_pf"":0,""naturalid_pf"":""Vila 45003"",""ufnasc_pf"":""GO""")

        Assert.False(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Nome_pes = 'Iara 45003'")))
    End Sub

    ''' <summary>
    ''' A natural person's CEI is checked by its digit: one whose weighted sum has a single digit (100000000003: 1 x 7, so the
    ''' digit is 10 - 7) is saved with it, and the same CEI with another digit is refused as invalid.
    ''' </summary>
    <Fact>
    Public Sub CeiComSomaDeUmDigitoEValidadoPeloDigito()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U44001', 'Cadastro 44001')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (44000, 'Base 44000')")

        Dim texto = GravarPessoaFisica("Caio 44001", "44000001760", "U44001", """estciv_pf"":0", extraPes:="""cei_pes"":""100000000003"",")
        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal("100000000003", api.Executar("SELECT CEI_Pes FROM Pessoas WHERE Nome_pes = 'Caio 44001'"))

        texto = GravarPessoaFisica("Caio 44002", "44000002570", "U44001", """estciv_pf"":0", extraPes:="""cei_pes"":""100000000004"",")
        Assert.Contains("O CEI informado é inválido.", texto)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Nome_pes = 'Caio 44002'")))
    End Sub

    ''' <summary>
    ''' A new natural person whose individual data hold only the code (no marital status, no sex: both may be null, the
    ''' request stores null for a value left out) is saved, its individual row with both null.
    ''' </summary>
    <Fact>
    Public Sub PessoaFisicaSemEstadoCivilNemSexoEGravada()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U78001', 'Cadastro 78001')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (78000, 'Base 78000')")

        Dim texto = api.Postar("Pessoas/GravarPessoa", "{""info_pes"":{""cod_pes"":0,""nome_pes"":""Lara 78001"",""tipo_pes"":0,""cpf_pes"":""78001780058"",""status_pes"":1," &
            """dtcad_pes"":""2024-01-10"",""usrcad_pes"":""U78001"",""atinat_pes"":0,""cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false}," &
            """info_pesfis"":{""cod_pf"":0}}")

        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Dim codigo = JObject.Parse(texto).Value(Of Integer)("CodigoPessoa")
        Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM PesFis WHERE Cod_pf = {codigo} AND Estciv_pf IS NULL AND Sexo_pf IS NULL")))
    End Sub

    ''' <summary>A person sent to be changed under a code no person has is refused as not existing, and nobody is saved.</summary>
    <Fact>
    Public Sub PessoaAlteradaComCodigoInexistenteERecusada()
        Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/GravarPessoa", New StringContent("{""info_pes"":{""cod_pes"":31829,""nome_pes"":""Ninguem 31829"",""tipo_pes"":0,""cpf_pes"":""86288366757""," &
            """usrcad_pes"":""U31829"",""status_pes"":1,""atinat_pes"":0,""cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false}}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Contains("O registro atual não existe ou foi excluído.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Nome_pes = 'Ninguem 31829'")))
    End Sub

    ''' <summary>
    ''' A stored person sent with another CPF is saved with it; with the setting that locks the change (WBloquearAlteracaoCpfCnpj
    ''' SIM) a person with a sale is refused and keeps the stored one.
    ''' </summary>
    <Fact>
    Public Sub CpfDaPessoaEAlteradoOuBloqueadoPelaMovimentacao()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U32700', 'Cadastro 32700')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (32700, 'Lia Prado', 0, '86288366757'), (32701, 'Rui Prado', 0, '32701001838')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (32701, 'CPF1', 32701, 32701)")
        Dim gravar = Function(codigo As Integer, nome As String) api.Cliente.PostAsync("api/v1/Pessoas/GravarPessoa", New StringContent("{""info_pes"":{""cod_pes"":" & codigo & ",""nome_pes"":""" & nome & """,""tipo_pes"":0,""cpf_pes"":""32700001702""," &
            """usrcad_pes"":""U32700"",""usralt_pes"":""U32700"",""dataalt_pes"":""2024-02-01"",""status_pes"":1,""atinat_pes"":0,""cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false}}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Dim texto = gravar(32700, "Lia Prado")
        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal("32700001702", api.Executar("SELECT Cpf_pes FROM Pessoas WHERE Cod_pes = 32700"))
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WBloquearAlteracaoCpfCnpj', 'Sim')")
        Try
            Assert.Contains("Alteração de CPF/CNPJ bloqueada para pessoa com movimentação financeira.", gravar(32701, "Rui Prado"))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WBloquearAlteracaoCpfCnpj'")
        End Try
        Assert.Equal("32701001838", api.Executar("SELECT Cpf_pes FROM Pessoas WHERE Cod_pes = 32701"))
    End Sub

    ''' <summary>
    ''' A stored person's income is saved under the number after the person's highest one, though a lower number went with
    ''' its employee record: the person holds only income 2, an employee's, and the new one takes 3.
    ''' </summary>
    <Fact>
    Public Sub RendaDaPessoaTomaONumeroAposOMaiorDaPessoa()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U55810', 'Cadastro 55810')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (55810, 'Rita Sales', 0, '55810001823')")
        api.Executar("INSERT INTO PesFis (Cod_pf, Sexo_pf) VALUES (55810, 1)")
        api.Executar("INSERT INTO Indices (Cod_idx, Descr_idx, AtInat_idx) VALUES ('R558', 'Real 558', 0)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF) VALUES (55810, 2, 55811, 900, 'R558')")
        Dim texto = api.Postar("Pessoas/GravarPessoa", "{""info_pes"":{""cod_pes"":55810,""nome_pes"":""Rita Sales"",""tipo_pes"":0,""cpf_pes"":""55810001823"",""usrcad_pes"":""U55810"",""usralt_pes"":""U55810""," &
            """dataalt_pes"":""2024-02-01"",""dtcad_pes"":""2024-01-10"",""status_pes"":1,""atinat_pes"":0,""cadastradoprefeituragyn_pes"":false,""habilitadoriscosacado_pes"":false}," &
            """info_pesfis"":{""cod_pf"":55810,""sexo_pf"":1,""estciv_pf"":0,""renda_pf"":{""moeda_renda_pf"":""R558"",""valor_renda_pf"":1500}}}")

        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        Assert.Equal("3", api.Executar("SELECT Num_SalF FROM SalarioFunc WHERE CodPes_SalF = 55810 AND NumCapRH_SalF IS NULL"))
    End Sub

    ''' <summary>
    ''' A person's portal access is refused with nothing to change, with an invalid e-mail, and for a person whose data is
    ''' locked under the LGPD; nothing is changed.
    ''' </summary>
    <Fact>
    Public Sub AcessoAoPortalRecusadoSemDadosEmailInvalidoOuBloqueioLgpd()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Email_pes, BloqueioLgpd_Pes) VALUES (31890, 'Iva Reis', 0, 'iva@exemplo.com.br', 0), (31891, 'Ugo Reis', 0, 'ugo@exemplo.com.br', 1)")
        Dim alterar = Function(pessoa As Integer, campos As String) api.Cliente.PostAsync("api/v1/Pessoas/AlterarPessoaAcessoPortal", New StringContent(
            "{""codigo_pessoa"":" & pessoa & campos & "}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Assert.Contains("Informe os dados do cliente 'Login' ou 'Senha' ou 'E-mail' para realizar a alteração.", alterar(31890, ""))
        Assert.Contains("O e-mail informado é inválido.", alterar(31890, ",""email"":""iva.exemplo"""))
        Assert.Contains("Os dados sensíveis estão bloqueados", alterar(31891, ",""email"":""ugo2@exemplo.com.br"""))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Cod_pes IN (31890, 31891) AND (Email_pes NOT LIKE '%@exemplo.com.br' OR Email_pes = 'ugo2@exemplo.com.br')")))
    End Sub

    ''' <summary>
    ''' Making an account the default is refused for an unknown bank, for an unknown person (whose message is the one given
    ''' when both are unknown), for an account the person does not hold, and for the account already the default.
    ''' </summary>
    <Fact>
    Public Sub ContaPadraoRecusadaPorBancoPessoaOuContaInvalidos()
        api.Permitir("GEBCOPES")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (31960, 'Noa Lins', 0)")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) SELECT 9931, 'Banco 9931' WHERE NOT EXISTS (SELECT 1 FROM Bancos WHERE Numero_banco = 9931)")
        api.Executar("INSERT INTO PesBanco (Pes_pcb, Banco_pcb, Agencia_pcb, Conta_pcb, Padrao_pcb, NomeAg_pcb, TipoConta_pcb, DebitoAutomatico_pcb) VALUES (31960, 9931, '0001', '3196-0', 1, 'Centro', 0, 0)")
        Dim padrao = Function(pessoa As Integer, banco As Integer, conta As String) api.Cliente.PostAsync("api/v1/Pessoas/AlterarContaPadrao", New StringContent(
            "{""CodigoPessoa"":" & pessoa & ",""CodigoBanco"":" & banco & ",""Agencia"":""0001"",""Conta"":""" & conta & """}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Assert.Contains("O banco informado não existe no banco de dados.", padrao(31960, 9939, "3196-0"))
        Assert.Contains("A pessoa informada não existe no banco de dados.", padrao(31969, 9939, "3196-0"))
        Assert.Contains("Conta não encontrada para a pessoa informada.", padrao(31960, 9931, "3197-0"))
        Assert.Contains("A conta informada já é padrão.", padrao(31960, 9931, "3196-0"))
        Assert.Equal("3196-0 1", CStr(api.Executar("SELECT Conta_pcb + ' ' + CAST(Padrao_pcb AS VARCHAR) FROM PesBanco WHERE Pes_pcb = 31960")))
    End Sub

    ''' <summary>A portal login of 15 characters, the longest allowed, held by another person is refused to a new person, who is not saved.</summary>
    <Fact>
    Public Sub LoginDoPortalDe15CaracteresDeOutraPessoaERecusado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U50090', 'Cadastro 50090')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Login_pes) VALUES (50090, 'Ivo 50090', 0, 'portal500900000')")
        Dim texto = GravarPessoaFisica("Iara 50091", "50050050133", "U50090", """estciv_pf"":0", extraPes:="""login_pes"":""portal500900000"",""senha_pes"":""123456"",")

        Assert.Contains("O Login informado está sendo utilizado por outra pessoa", texto)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Nome_pes = 'Iara 50091'")))
    End Sub

    ''' <summary>An identity card whose registry is longer than the column's 25 characters is refused with the size message, and the person is not saved.</summary>
    <Fact>
    Public Sub RegistroDoRgAcimaDe25CaracteresERecusado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U55100', 'Cadastro 55100')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (55100, 'Base 55100')")
        Dim texto = GravarPessoaFisica("Rita 55100", "55100551038", "U55100", """estciv_pf"":0", resto:=",""infopes_doc"":{""codpes_doc"":0,""tipo_doc"":1,""dataalt_doc"":""2024-01-10"",""registro_doc"":""551005510055100551005510055100""}")

        Assert.Contains("O campo [Registro] do documento está com o tamanho acima do permitido: 25 | atual: 30.", texto)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pessoas WHERE Nome_pes = 'Rita 55100'")))
    End Sub

    ''' <summary>
    ''' With inactive people counted for documents (WValidarCpfCnpjPesInativa Sim), a person imported under an inactive person's CPF changes that person instead of adding another,
    ''' and the person keeps the status, portal login and password the import does not carry.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoAlteraPessoaInativaDoCpfQuandoInativasContam()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, AtInat_pes, Status_pes, Login_pes, Senha_pes) VALUES (55110, 'Inativa 55110', 0, '55110551154', 1, 1, 'ina55110web', 'S55110')")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WValidarCpfCnpjPesInativa', 'Sim')")
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau", New StringContent(JsonConvert.SerializeObject(New With {.xml =
                "<PessoaXSD><Pessoa><Descricao>Importada 55110</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>55110551154</Cpf></CpfCnpj><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
                "<Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Valor>0</Valor></PessoaFisica></Pessoa></PessoaXSD>"}), Text.Encoding.UTF8, "application/json")).Result
            Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WValidarCpfCnpjPesInativa'")
        End Try
        Assert.Equal("1 55110 Importada 55110", api.Executar("SELECT CAST(COUNT(*) AS varchar) + ' ' + CAST(MAX(Cod_pes) AS varchar) + ' ' + MAX(Nome_pes) FROM Pessoas WHERE Cpf_pes = '55110551154'"))
        Assert.Equal("1|ina55110web|S55110", api.Executar("SELECT ISNULL(CAST(Status_pes AS varchar), '-') + '|' + ISNULL(Login_pes, '-') + '|' + ISNULL(Senha_pes, '-') FROM Pessoas WHERE Cod_pes = 55110"))
    End Sub

    ''' <summary>An import that gives a stored person the same income in another currency changes the income's currency.</summary>
    <Fact>
    Public Sub ImportacaoTrocaMoedaDaRendaComMesmoValor()
        api.Permitir("OBIMPORTADADOS")
        api.Permitir("GECLI")
        api.Executar("INSERT INTO Indices (Cod_idx, Descr_idx, AtInat_idx) VALUES ('R168', 'Real 16810', 0), ('U168', 'Dolar 16810', 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, AtInat_pes, Status_pes) VALUES (16810, 'Rui 16810', 0, '16810168184', 0, 1)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF) VALUES (16810, 1, NULL, 2000, 'R168')")
        Dim resposta = api.Cliente.PostAsync("api/v1/Pessoas/ImportarDadosPessoasParaUau", New StringContent(JsonConvert.SerializeObject(New With {.xml =
            "<PessoaXSD><Pessoa><Descricao>Rui 16810</Descricao><FisJur>0</FisJur><CpfCnpj><Cpf>16810168184</Cpf></CpfCnpj><HabilitaRiscoSacado>0</HabilitaRiscoSacado>" &
            "<Codigo>0</Codigo><Telefones/><PessoaJuridica/><PessoaFisica><Moeda>U168</Moeda><Valor>2000</Valor></PessoaFisica></Pessoa></PessoaXSD>"}), Text.Encoding.UTF8, "application/json")).Result
        Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("1 U168", api.Executar("SELECT CAST(COUNT(*) AS varchar) + ' ' + MAX(Moeda_SalF) FROM SalarioFunc WHERE CodPes_SalF = 16810"))
    End Sub

    ''' <summary>A phone checked against the person's own list of two is the person's own (2, PessoaAtual) also when it is not the list's last.</summary>
    <Fact>
    Public Sub TelefoneDaListaDaPropriaPessoaNaoSoOUltimo()
        Assert.Equal("2", api.Postar("Pessoas/ValidarTelefonePessoa", "{""codigo_pessoa"":55130,""d_d_d"":""62"",""numero_tel"":""35513000"",""dspes_tel_json"":""[{\""PesTel\"":[{\""Ddd_tel\"":\""System.String\"",\""Fone_tel\"":\""System.String\"",\""Ram_tel\"":\""System.String\"",\""Tipo_tel\"":\""System.Byte\"",\""Principal_tel\"":\""System.Byte\""},{\""Ddd_tel\"":\""62\"",\""Fone_tel\"":\""35513000\"",\""Ram_tel\"":null,\""Tipo_tel\"":0,\""Principal_tel\"":1},{\""Ddd_tel\"":\""62\"",\""Fone_tel\"":\""35513001\"",\""Ram_tel\"":null,\""Tipo_tel\"":0,\""Principal_tel\"":0}]}]""}"))
    End Sub

    ''' <summary>The rows of the first table of the DataSet a route answers, its leading row of column types left out.</summary>
    Private Function Linhas(rota As String, corpo As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(api.Postar(rota, corpo))(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>People of one type and status: the inactive company is listed with its code, name and document; an active company and an inactive natural person are left out.</summary>
    <Fact>
    Public Sub PessoasPorTipoTrazSoAsDoTipoEStatusPedidos()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, AtInat_pes) VALUES (25500, 'Inativa 25500 Ltda', 1, '25500000000100', 1), (25501, 'Ativa 25501 Ltda', 1, '25501000000100', 0), (25502, 'Inativo 25502', 0, '25502000001', 1)")

        Dim pessoas = Linhas("Pessoas/ConsultarPessoasPorTipo", "{""tipo_pessoa"":1,""status"":1}").Where(Function(p) CInt(p("Cod_pes")) >= 25500 AndAlso CInt(p("Cod_pes")) <= 25502)
        Assert.Equal({"25500 Inativa 25500 Ltda 25500000000100"}, pessoas.Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")} {p("Cpf_pes")}"))
    End Sub

    ''' <summary>Professions asked for as active list the active one with its description and leave out the inactive one.</summary>
    <Fact>
    Public Sub ProfissoesAtivasDeixamDeForaAInativa()
        api.Executar("INSERT INTO Profissao (Num_pro, Descr_pro, AtInat_pro) VALUES (25503, 'Ativa 25503', 0), (25504, 'Inativa 25504', 1)")

        Dim profissoes = Linhas("Pessoas/ConsultarProfissoes", "{""status"":0}").Where(Function(p) CInt(p("Num_pro")) >= 25503 AndAlso CInt(p("Num_pro")) <= 25504)
        Assert.Equal({"25503 Ativa 25503"}, profissoes.Select(Function(p) $"{p("Num_pro")} {p("Descr_pro")}"))
    End Sub

    ''' <summary>A profession read by its code is answered alone, with its description.</summary>
    <Fact>
    Public Sub ProfissaoEConsultadaPelaChave()
        api.Executar("INSERT INTO Profissao (Num_pro, Descr_pro, AtInat_pro) VALUES (25505, 'Pedreiro 25505', 0), (25506, 'Pintor 25506', 0)")

        Assert.Equal({"25506 Pintor 25506"}, Linhas("Pessoas/ConsultarProfissaoPorChave", "{""codigo_profissao"":25506}").Select(Function(p) $"{p("Num_pro")} {p("Descr_pro")}"))
    End Sub

    ''' <summary>The company data of a legal person are read by its code: its own row, with its contact, alone.</summary>
    <Fact>
    Public Sub DadosDaPessoaJuridicaSaoLidosPeloCodigo()
        api.Executar("INSERT INTO PesJur (Cod_pj, Contato_pj) VALUES (25507, 'Lia 25507'), (25508, 'Rui 25508')")

        Assert.Equal({"25507 Lia 25507"}, Linhas("Pessoas/ConsultarDadosPessoaJuridicaPorCodigo", "{""codigopessoa_jur"":25507}").Select(Function(p) $"{p("Cod_pj")} {p("Contato_pj")}"))
    End Sub

    ''' <summary>A person's data are read by its code: its own row, with its name and document, alone.</summary>
    <Fact>
    Public Sub DadosDaPessoaSaoLidosPeloCodigo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (25509, 'Nina 25509', 0, '25509000001'), (25510, 'Otto 25510', 0, '25510000001')")

        Assert.Equal({"25510 Otto 25510 25510000001"}, Linhas("Pessoas/ConsultarDadosPessoaPorCodigo", "{""codigo_pessoa"":25510}").Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")} {p("Cpf_pes")}"))
    End Sub

    ''' <summary>A person is found by its portal login; the person of a login that only starts the same is left out.</summary>
    <Fact>
    Public Sub PessoaEAchadaPeloLoginDoPortal()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Login_pes) VALUES (25511, 'Paula 25511', 0, 'paula25511'), (25512, 'Paula 25512', 0, 'paula255110')")

        Assert.Equal({"25511 Paula 25511"}, Linhas("Pessoas/BuscaPessoaPorLogin", "{""loginportal"":""paula25511""}").Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")}"))
    End Sub

    ''' <summary>A person found by portal login comes with its main address (type 0), not its other one.</summary>
    <Fact>
    Public Sub PessoaDoLoginDoPortalVemComOEnderecoPrincipal()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Login_pes) VALUES (25513, 'Rosa 25513', 0, 'rosa25513')")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, Cidade_pend) VALUES (25513, 0, 'Rua Principal 25513', 'Goiania'), (25513, 1, 'Rua Cobranca 25513', 'Anapolis')")

        Assert.Equal({"25513 Rosa 25513 Rua Principal 25513 Goiania"}, Linhas("Pessoas/BuscaPessoaComEnderecoPorLogin", "{""loginportal"":""rosa25513""}").
            Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")} {p("Endereco_pend")} {p("Cidade_pend")}"))
    End Sub

    ''' <summary>The person tied to a system user is found by the user's login, with the login; the other user's person is left out.</summary>
    <Fact>
    Public Sub PessoaEAchadaPeloLoginDoUsuario()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (25514, 'Saulo 25514', 0), (25515, 'Tania 25515', 0)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, CodPes_usr) VALUES ('U25514', 'Saulo', 0, 25514), ('U25515', 'Tania', 0, 25515)")

        Assert.Equal({"25514 Saulo 25514 U25514"}, Linhas("Pessoas/BuscaPessoaPorLoginUsuario", "{""login_usuario"":""U25514""}").
            Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")} {p("Login_usr")}"))
    End Sub

    ''' <summary>
    ''' Active people: an active customer of the quality register and an active person out of it are listed; an active person
    ''' in the register as neither customer, supplier nor employee and an inactive person are left out.
    ''' </summary>
    <Fact>
    Public Sub PessoasAtivasDeixamDeForaInativasESemPapelNoSGQ()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, AtInat_pes) VALUES (25516, 'Cliente 25516', 0, 0), (25517, 'Sem papel 25517', 0, 0), (25518, 'Inativa 25518', 0, 1), (25519, 'Avulsa 25519', 0, 0)")
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, Cliente_pes, Fornecedor_pes, Funcionario_Pes) VALUES (25516, 25516, 1, 0, 0), (25517, 25517, 0, 0, 0)")

        Dim pessoas = Linhas("Pessoas/ConsultarPessoasAtivas", "").Select(Function(p) CInt(p("Cod_pes"))).Where(Function(c) c >= 25516 AndAlso c <= 25519)
        Assert.Equal({25516, 25519}, pessoas.OrderBy(Function(c) c))
    End Sub

    ''' <summary>People responsible for a prospect are listed once each; a person who is only a prospect's own person is left out.</summary>
    <Fact>
    Public Sub PessoasResponsaveisPorProspectSaoListadas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (25520, 'Resp 25520', 0), (25521, 'Prospect 25521', 0)")
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, CodPesRespons_ppt, CodPes_ppt) VALUES (25520, 'Lead 25520', 25520, 25521), (25522, 'Lead 25522', 25520, NULL)")

        Dim pessoas = Linhas("Pessoas/ConsultarPessoasComProspect", "").Where(Function(p) CInt(p("Cod_pes")) >= 25520 AndAlso CInt(p("Cod_pes")) <= 25521)
        Assert.Equal({"25520 Resp 25520"}, pessoas.Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")}"))
    End Sub

    ''' <summary>People who are customers (type 0) of a sale are listed once each; a person only of another type in a sale is left out.</summary>
    <Fact>
    Public Sub PessoasComVendaComoClienteSaoListadas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (25523, 'Compradora 25523', 0), (25524, 'Outro 25524', 0)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen, Tipo_Cven) VALUES (25523, 1, 'V2552', 25523, 0), (25523, 2, 'V2552', 25523, 0), (25523, 1, 'V2552', 25524, 1)")

        Dim pessoas = Linhas("Pessoas/ConsultarPessoasComVendaAtiva", "").Where(Function(p) CInt(p("Cod_pes")) >= 25523 AndAlso CInt(p("Cod_pes")) <= 25524)
        Assert.Equal({"25523 Compradora 25523"}, pessoas.Select(Function(p) $"{p("Cod_pes")} {p("Nome_pes")}"))
    End Sub

    ''' <summary>With addresses limited (WLimitaEndereco Sim), street, complement and number of 41 characters together and a billing district of 19 are each named in the answer; the short city passes.</summary>
    <Fact>
    Public Sub EnderecoLimitadoApontaEnderecoEBairroAcimaDoTamanho()
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WLimitaEndereco', 'Sim')")
        Try
            Dim resposta = JToken.Parse(api.Postar("Pessoas/ValidarEndereco", "{""logradouro"":""Avenida Universitaria 25540 Q1"",""numero_endereco"":""100"",""bairro"":""Setor Universitario"",""cidade"":""Goiania"",""complemento"":""Apto 101""}")).ToString()
            Assert.Equal("O campo 'Endereço + Complemento + Número' do Endereço de cobrança está com o tamanho acima do permitido: 40 | atual: 41." & vbCr &
                         "O campo 'Bairro - Endereço de cobrança' está com o tamanho acima do permitido: 15 | atual: 19." & vbCr, resposta)
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WLimitaEndereco'")
        End Try
    End Sub

    ''' <summary>
    ''' People found by a condition come back once each, a natural person with its individual data and its own income and a company with
    ''' its own, each with all its addresses.
    ''' </summary>
    <Fact>
    Public Sub PessoasPorCondicaoUmaVezCadaComTodosOsEnderecos()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (29210, 'Vera Campos', 0, '52998224725'), (29211, 'Campos Obras Ltda', 1, '11222333000181'), (29212, 'Otavio Campos', 0, NULL)")
        api.Executar("INSERT INTO PesFis (Cod_pf, Sexo_pf) VALUES (29210, 1), (29212, 0)")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, Cidade_pend, UF_pend) VALUES (29210, 0, 'Rua 29210', 'Goiania', 'GO'), " &
                     "(29210, 1, 'Avenida 29210', 'Anapolis', 'GO'), (29211, 0, 'Rua 29211', 'Goiania', 'GO'), (29212, 0, 'Rua 29212', 'Goiania', 'GO')")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF) VALUES (29210, 1, NULL, 2100, 'R$'), (29212, 1, NULL, 5300, 'US$')")
        Dim pessoas = JArray.Parse(api.Postar("Pessoas/ConsultarPessoasPorCondicao", "{""condicaoConsultarPessoa"":""cod_pes IN (29210, 29211, 29212)""}"))
        Assert.Equal({"29210 Vera Campos 1 0: Rua 29210|Avenida 29210", "29211 Campos Obras Ltda 0 1: Rua 29211", "29212 Otavio Campos 1 0: Rua 29212"},
                     pessoas.Select(Function(p) $"{p("CodigoPessoa")} {p("NomePessoa")} {p("ListaDadosPessoFisica").Count()} {p("ListaDadosPessoaJuridica").Count()}: " &
                                                String.Join("|", p("ListaDadosPessoaEndereco").Select(Function(e) CStr(e("EnderecoPessoa"))))))
        Assert.Equal({"29210 2100 R$", "29212 5300 US$"},
                     pessoas.Where(Function(p) p("ListaDadosPessoFisica").Any()).Select(Function(p) $"{p("CodigoPessoa")} {CDec(p("ListaDadosPessoFisica")(0)("Renda")).ToString(Globalization.CultureInfo.InvariantCulture)} {p("ListaDadosPessoFisica")(0)("Moeda")}"))
    End Sub

    ''' <summary>A person found by a condition comes back with its portal login but not the login's stored password.</summary>
    <Fact>
    Public Sub PessoaPorCondicaoSemASenhaDoPortal()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Login_pes, Senha_pes) VALUES (29215, 'Yara Pinto', 1, 'yara29215web', 'S29215')")
        Dim pessoa = JArray.Parse(api.Postar("Pessoas/ConsultarPessoasPorCondicao", "{""condicaoConsultarPessoa"":""cod_pes = 29215""}")).Single()
        Assert.Equal("yara29215web ", $"{pessoa("LoginPessoa")} {pessoa("SenhaLoginPessoa")}")
    End Sub

    ''' <summary>A person read by key comes back with its income, and the LGPD audit logs the read (0) in the API's people context.</summary>
    <Fact>
    Public Sub PessoaLidaPelaChaveComRendaEAuditada()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29220, 'Wanda Reis', 0)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, Renda_SalF, Moeda_SalF) VALUES (29220, 1, 4500.5, 'R$')")
        Dim pessoa = Linhas("Pessoas/ConsultarPessoaPorChave", "{""codigo_pessoa"":29220}").Single()
        Assert.Equal("Wanda Reis 4500.5 R$", $"{pessoa("Nome_pes")} {CDec(pessoa("Renda")).ToString(Globalization.CultureInfo.InvariantCulture)} {pessoa("Moeda")}")
        Assert.Equal("0 500", api.Executar("SELECT CAST(Acao_PLog AS VARCHAR) + ' ' + CAST(CodClgpd_Plog AS VARCHAR) FROM PesLogAudit WHERE CodPes_PLog = 29220"))
    End Sub

    ''' <summary>A person's additional data come back with the name of its profession and its income.</summary>
    <Fact>
    Public Sub DadosAdicionaisDaPessoaComProfissaoERenda()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29230, 'Xavier Melo', 0)")
        api.Executar("INSERT INTO Profissao (Num_pro, Descr_pro, AtInat_pro) VALUES (29230, 'Engenheiro 29230', 0)")
        api.Executar("INSERT INTO PesFis (Cod_pf, Sexo_pf, NumPro_pf) VALUES (29230, 0, 29230)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF) VALUES (29230, 1, NULL, 8000, 'R$')")
        Dim dados = Linhas("Pessoas/ConsultarDadosAdicionaisPessoaPorChave", "{""codigo_pessoa"":29230}").Single()
        Assert.Equal("Engenheiro 29230 8000", $"{dados("Descr_pro")} {CDec(dados("Renda_SalF"))}")
    End Sub

    ''' <summary>A natural person's individual data by code come back with its income.</summary>
    <Fact>
    Public Sub DadosDaPessoaFisicaComRenda()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29240, 'Yara Melo', 0)")
        api.Executar("INSERT INTO PesFis (Cod_pf, Sexo_pf, Cargo_pf) VALUES (29240, 1, 'Arquiteta')")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, Renda_SalF, Moeda_SalF) VALUES (29240, 1, 6100, 'R$')")
        Dim dados = Linhas("Pessoas/ConsultarDadosPessoaFisicaPorCodigo", "{""codigopessoa_fis"":29240}").Single()
        Assert.Equal("Arquiteta 6100 R$", $"{dados("Cargo_pf")} {CDec(dados("Renda"))} {dados("Moeda")}")
    End Sub

    ''' <summary>
    ''' A person who is also an employee comes back once, by key, by its individual data and by its CPF, with its own income
    ''' (the one with no employee record), not with the salary of its employee record.
    ''' </summary>
    <Fact>
    Public Sub PessoaFuncionariaComSuaRendaSemOSalarioDoRegistro()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, AtInat_pes) VALUES (23950, 'Bruna Dias', 0, '23950000001', 0)")
        api.Executar("INSERT INTO PesFis (Cod_pf, Sexo_pf) VALUES (23950, 1)")
        api.Executar("INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF) VALUES (23950, 1, NULL, 3200, 'R$'), (23950, 2, 23951, 7400, 'R$')")
        For Each rota In {"Pessoas/ConsultarPessoaPorChave|{""codigo_pessoa"":23950}", "Pessoas/ConsultarDadosPessoaFisicaPorCodigo|{""codigopessoa_fis"":23950}",
                          "Pessoas/ConsultarPessoasPorCPFCNPJ|{""cpf_cnpj"":""23950000001"",""status"":0}"}
            Assert.Equal({"3200"}, Linhas(rota.Split("|"c)(0), rota.Split("|"c)(1)).Select(Function(p) CDec(p("Renda")).ToString(Globalization.CultureInfo.InvariantCulture)))
        Next
    End Sub

    ''' <summary>A person's address of one type by key; the types of its addresses, those with a street only; its phones.</summary>
    <Fact>
    Public Sub EnderecoTiposDeEnderecoETelefonesDaPessoa()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (29250, 'Zeca Lima', 0)")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, Cidade_pend, UF_pend) VALUES (29250, 0, 'Rua 29250', 'Goiania', 'GO'), " &
                     "(29250, 1, 'Avenida 29250', 'Anapolis', 'GO'), (29250, 2, NULL, 'Trindade', 'GO')")
        api.Executar("INSERT INTO PesTel (Pes_tel, Fone_tel, Ddd_tel, Tipo_tel, Principal_tel) VALUES (29250, '32229250', '62', 0, 1)")
        Assert.Equal({"Avenida 29250 Anapolis"}, Linhas("Pessoas/ConsultarEnderecoPessoasPorChave", "{""codigoPessoa"":29250,""tipoEndereco"":1}").Select(Function(e) $"{e("Endereco_pend")} {e("Cidade_pend")}"))
        Assert.Equal({0, 1}, Linhas("Pessoas/ConsultarTipoEndereco", "{""codigoPessoa"":29250}").Select(Function(e) CInt(e("Tipo_pend"))).OrderBy(Function(t) t))
        Assert.Equal({"62 32229250"}, Linhas("Pessoas/ConsultarTelefonePesPorChave", "{""codigoPessoa"":29250}").Select(Function(t) $"{t("Ddd_tel")} {t("Fone_tel")}"))
    End Sub

    ''' <summary>A client's units of its sales, by its code: the personalized units of a product by their identifiers joined with " | ", another product as not personalized.</summary>
    <Fact>
    Public Sub UnidadesDoClientePeloCodigo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (29260, 'Alice Prado', 0, '52998224725')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29260, 'Incorporadora 29260')")
        api.Executar("INSERT INTO Obras (Cod_obr, Empresa_obr, Descr_obr) VALUES ('U2926', 29260, 'Residencial 29260')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, Data_Ven) VALUES (29260, 'U2926', 29260, 29260, '2024-05-02')")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Num_CVen, Obra_CVen, Cliente_CVen, Tipo_Cven) VALUES (29260, 29260, 'U2926', 29260, 0)")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (29260, 'Apartamento 29260'), (29261, 'Garagem 29261')")
        api.Executar("INSERT INTO ItensVenda (Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, Qtde_Itv) VALUES (29260, 29260, 'U2926', 29260, 1, 1), (29260, 29260, 'U2926', 29260, 2, 1), (29260, 29260, 'U2926', 29261, -1, 1)")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Identificador_unid) VALUES (29260, 29260, 1, 'U2926', 'A-101'), (29260, 29260, 2, 'U2926', 'A-102')")
        Dim unidades = JArray.Parse(api.Postar("Pessoas/ConsultarUnidades", "{""CodigoPessoa"":29260}"))
        Assert.Equal({"29260 Apartamento 29260 A-101 | A-102", "29261 Garagem 29261 Não Personalizado"},
                     unidades.Select(Function(u) $"{u("Produto")} {u("DescricaoProduto")} {CStr(u("Identificador")).Trim()}").OrderBy(Function(u) u))
    End Sub

    ''' <summary>RecuperarCredenciaisUAUWeb mails a person's portal login to their address, from the signed-in user's account.</summary>
    <Fact>
    Public Sub RecuperaCredenciaisPorEmail()
        api.ContaDeEmail(ApiFixture.Usuario)
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Login_pes, Senha_pes, Email_pes) VALUES (66019, 'Cliente 66019', 'cli66019', '', 'cli66019@example.com')")

        Assert.Contains("Foi enviado um e-mail com suas credenciais.", api.Postar("Pessoas/RecuperarCredenciaisUAUWeb", "{""Login"":""cli66019""}"))
        Dim email = api.EmailRecebido("cli66019@example.com")
        Assert.Equal("Recuperação de Senha UAUWeb", email?.Subject)
        Assert.Contains("Login: cli66019", email.HtmlBody)
    End Sub
End Class
