Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class IntegracaoSPCTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' An installment sent to SPC Boa Vista under its company's configuration is refused, and nothing sent, while its
    ''' holder lacks the birth date and address the remittance carries.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCRecusaTitularSemNascimentoEEndereco()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (2002, 'Empresa SPC')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (2002, 'SPCBoaVista', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (2002, '2002', '{""IdEmpresa"":2002,""Ip"":""127.0.0.1"",""Porta"":""1"",""Sistema"":0}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (2002, 'Titular SPC', 0, '86288366757')")

        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":2002,""Obra"":""S2002"",""NumVen"":2002,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":2002,""DataVenc"":""2024-01-10""}]}")

        Assert.False(JObject.Parse(texto).Value(Of Boolean)("Sucesso"))
        Assert.Contains("data de nascimento, endereço", JObject.Parse(texto).Value(Of String)("Mensagem"))
    End Sub

    ''' <summary>An installment whose company no SPC Boa Vista configuration holds is refused with that reason.</summary>
    <Fact>
    Public Sub RemessaSPCRecusaEmpresaSemConfiguracao()
        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":32750,""Obra"":""S4510"",""NumVen"":45100,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":45100,""DataVenc"":""2024-01-10""}]}")

        Assert.False(JObject.Parse(texto).Value(Of Boolean)("Sucesso"))
        Assert.Contains("não está vinculada a uma configuração", JObject.Parse(texto).Value(Of String)("Mensagem"))
    End Sub

    ''' <summary>
    ''' An SPC record is deleted for a user with the right to delete in CRSPC, and kept (false) for one without; the sale
    ''' counts as sent to SPC while the record is there.
    ''' </summary>
    <Fact>
    Public Sub RegistroSPCSoEExcluidoComDireitoDeExclusao()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U10110', 'Com direito'), ('U10111', 'Sem direito')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U10110', 'CRSPC', 126)")
        api.Executar("INSERT INTO SPCSerasa (Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, Status_spc) VALUES (10110, 10000, 'S1000', 10110, 'P', 1, 1, 500, 10110, 0)")

        Assert.Equal("false", api.Postar("IntegracaoSPC/ExcluirSPCSerasa", "{""numerosp_c"":10110,""usuario_logado"":""U10111""}"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM SPCSerasa WHERE Num_spc = 10110")))
        Dim enviada = Function() api.Postar("IntegracaoSPC/ExisteParcelaEnviadaSPC", "{""empresa"":10000,""obra"":""S1000"",""numero_venda"":10110}")
        Assert.Equal("true", enviada())

        Assert.Equal("true", api.Postar("IntegracaoSPC/ExcluirSPCSerasa", "{""numerosp_c"":10110,""usuario_logado"":""U10110""}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM SPCSerasa WHERE Num_spc = 10110")))
        Assert.Equal("false", enviada())
    End Sub

    ''' <summary>The holders with installments sent to SPC in the status asked for, each once however many it has.</summary>
    <Fact>
    Public Sub TitularesComParcelasEnviadasPeloStatus()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (15020, 'Ana 15020', '15020150201'), (15021, 'Beto 15021', '15021150211')")
        api.Executar("INSERT INTO SPCSerasa (Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, Status_spc) VALUES " &
            "(15020, 15000, 'S1502', 15020, 'P', 1, 1, 500, 15020, 0), (15021, 15000, 'S1502', 15020, 'P', 2, 1, 500, 15020, 0), (15022, 15000, 'S1502', 15021, 'P', 1, 1, 500, 15021, 1)")

        Dim titulares = Function(status As Integer) CType(JArray.Parse(api.Postar("IntegracaoSPC/ConsultarTitularVendaComParcelasEnviadasSPC", "{""status"":" & status & "}"))(0), JObject).
            Properties().First().Value.Skip(1).Select(Function(t) CInt(t("Cod_pes"))).Where(Function(c) c = 15020 OrElse c = 15021)
        Assert.Equal({15020}, titulares(0))
        Assert.Equal({15021}, titulares(1))
    End Sub

    ''' <summary>The main holders of sales with receivables, once each; another kind of holder and a sale with none are left out.</summary>
    <Fact>
    Public Sub TitularesPrincipaisDeVendasComContasAReceber()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15130, 'Ana 15130'), (15131, 'Beto 15131'), (15132, 'Caio 15132')")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES " &
            "(15000, 'X1513', 15130, 15130, 0), (15000, 'X1513', 15130, 15131, 1), (15000, 'X1513', 15132, 15132, 0)")
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Cliente_Prc, Data_Prc) VALUES " &
            "(15000, 'X1513', 15130, 1, 'P', 1, 15130, '2024-01-10'), (15000, 'X1513', 15130, 2, 'P', 1, 15130, '2024-02-10')")

        Dim titulares = CType(JArray.Parse(api.Postar("IntegracaoSPC/ConsultarTitularVendaComContasReceber", "{""filtrar_portitular_principal"":false,""listaemp_obr"":""""}"))(0), JObject).
            Properties().First().Value.Skip(1).Select(Function(t) CStr(t("Cod_pes"))).Where(Function(c) c.StartsWith("1513"))
        Assert.Equal({"15130"}, titulares)
    End Sub

    ''' <summary>
    ''' On the first remittance, the per-company configurations of the old layout become one configuration per bureau listing
    ''' their companies, with one operator for each requester and access code pair (SPC Boa Vista) or operator name (SPC
    ''' Brasil) and none for Serasa, whose old rows hold none, the old layout's document type code (NP) kept as its number,
    ''' and the old rows are deleted.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCPassaConfiguracoesAntigasParaUmaPorIntegradoraComSeusOperadores()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (26020, 'SPC 26020')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (26020, 'SPCBoaVista', 1), (26023, 'SPCBrasil', 1), (45020, 'Serasa', 1)")
        Dim boaVista = Function(empresa As Integer, codAcesso As Integer) $"(26020, '{empresa}', '{{""IdEmpresa"":{empresa},""Ip"":""127.0.0.1"",""Porta"":1,""Solicitante"":""S26"",""CodAcesso"":""{codAcesso}"",""TipoDocumento"":""NP""}}', 1)"
        Dim brasil = Function(empresa As Integer) $"(26023, '{empresa}', '{{""IdEmpresa"":{empresa},""URL"":""http://127.0.0.1"",""Operador"":""O26""}}', 1)"
        api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES {boaVista(26020, 1)}, {boaVista(26021, 1)}, {boaVista(26022, 2)}, {brasil(26023)}, {brasil(26024)}, (45020, '45020', '{{""IdEmpresa"":45020}}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (26020, 'Titular 26020', 0, '86288366757')")

        api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":26020,""Obra"":""S2602"",""NumVen"":26020,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":26020,""DataVenc"":""2024-01-10""}]}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM IntegracaoConfig WHERE Configuracao_intc LIKE '2602_'")))
        Dim migrada = Function(empresa As Integer)
                          Dim configuracao = JObject.Parse(CStr(api.Executar($"SELECT Valor_intc FROM IntegracaoConfig WHERE Configuracao_intc = 'CFG-NEGATIVACAO' AND Valor_intc LIKE '%{empresa}%'")))
                          Dim operadores = configuracao("Operadores").Select(Function(o) JObject.Parse(CStr(api.Executar($"SELECT Valor_intc FROM IntegracaoConfig WHERE Num_intc = {o} AND Configuracao_intc = 'CFG-NEGATIVACAO-OP'"))))
                          Return $"{configuracao("Integradora")}: {String.Join(" ", configuracao("Empresas").Select(Function(e) CInt(e("Id"))).OrderBy(Function(e) e))}: " &
                              String.Join(", ", operadores.Select(Function(o) $"{o("Operador")} {o("CodAcesso")}").OrderBy(Function(o) o))
                      End Function
        Assert.Equal("1: 26020 26021 26022: S26 1, S26 2", migrada(26022))
        Assert.Equal("0: 26023 26024: O26 ", migrada(26024))
        Assert.Equal("2: 45020: ", migrada(45020))
        Assert.Equal(3, CInt(JObject.Parse(CStr(api.Executar("SELECT Valor_intc FROM IntegracaoConfig WHERE Configuracao_intc = 'CFG-NEGATIVACAO' AND Valor_intc LIKE '%26022%'")))("TipoDocumento")))
    End Sub

    ''' <summary>
    ''' An installment sent to SPC Boa Vista under a configuration of the current layout goes on with the operator the user
    ''' may use, whose stored password is read once: the remittance then checks the holder (here refused for lacking the
    ''' birth date and address) instead of failing on the password.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCUsaOOperadorDaConfiguracaoComASenhaGravada()
        ' The BI sign-in route stores what it is given ciphered as every stored password is: its value serves as the operator's.
        api.Postar("ConfigGerais/ConfigUserBIUAU", "{""UsuarioUAU"":""U15520"",""UsuarioBI"":""op15520"",""SenhaBI"":""s15520""}")
        Dim senha = CStr(api.Executar("SELECT Valor_cfg FROM ConfigUsuarios WHERE Usuario_cfg = 'U15520' AND Configuracao_cfg = 'BIUAU'"))
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (15520, 'SPC 15520')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (15520, 'SPCBoaVista', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (Num_intc, NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES " &
            "(15521, 15520, 'CFG-NEGATIVACAO-OP', '{""Integradora"":1,""Operador"":""S15520"",""CodAcesso"":""15520"",""Senha"":""" & senha & """,""CodEmpVinculada"":0," &
            """Empreendimentos"":[{""Empresa"":""15520"",""Obra"":""S1552""}],""Usuarios"":[{""Login"":""API""}]}', 1), " &
            "(15522, 15520, 'CFG-NEGATIVACAO', '{""Integradora"":1,""Endereco"":""127.0.0.1"",""Porta"":1,""Sistema"":0,""Empresas"":[{""Id"":15520}],""Operadores"":[15521]}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (15520, 'Titular 15520', 0, '86288366757')")

        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":15520,""Obra"":""S1552"",""NumVen"":15520,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":15520,""DataVenc"":""2024-01-10""}]}")

        Assert.Contains("data de nascimento, endereço", JObject.Parse(texto).Value(Of String)("Mensagem"))
    End Sub

    ''' <summary>
    ''' Two installments of one holder sent to SPC Boa Vista in one remittance under a configuration of the old layout, which the
    ''' first one's lookup moves to the current layout, are both answered: the second is refused as the current layout's operator
    ''' (no linked company, no credentials) makes it refused, instead of the whole remittance failing with a server error.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCComDuasParcelasDepoisDaMudancaDeLayout()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (24010, 'SPC 24010')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (44010, 'SPCBoaVista', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (44010, '24010', '{""IdEmpresa"":24010,""Ip"":""127.0.0.1"",""Porta"":""1"",""Sistema"":0}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (44010, 'Titular 44010', 0, '86288366757')")

        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":24010,""Obra"":""S4401"",""NumVen"":44010,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":44010,""DataVenc"":""2024-01-10""}," &
            "{""Empresa"":24010,""Obra"":""S4401"",""NumVen"":44010,""TipoPar"":""P"",""numParc"":2,""NumParcGer"":2,""ValParc"":1000,""CodPes"":44010,""DataVenc"":""2024-02-10""}]}")

        Dim mensagem = JObject.Parse(texto).Value(Of String)("Mensagem")
        Assert.Contains("data de nascimento, endereço", mensagem)
        Assert.Contains("não está vinculada a uma configuração", mensagem)
    End Sub

    ''' <summary>
    ''' An installment of a holder with birth date and address, sent to SPC Boa Vista at its company's configured address, is
    ''' included as the bureau answers it (return code 00): its SPC record is kept, active, with the record sent.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCIncluiParcelaQueOBureauAceita()
        Dim porta = ApiFixture.PortaLivre()
        Dim bureau = ApiFixture.IniciarStandIn("SpcBoaVista", "SpcBoaVistaStandIn.exe", porta)
        Try
            api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (23100, 'SPC 23100')")
            api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (23100, 'SPCBoaVista', 1)")
            api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (23100, '23100', '{{""IdEmpresa"":23100,""Ip"":""127.0.0.1"",""Porta"":""{porta}"",""Sistema"":0}}', 1)")
            api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, Dtnasc_pes) VALUES (23100, 'Titular 23100', 0, '23100000196', '1980-05-20')")
            api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, NumEnd_pend, Bairro_pend, Cidade_pend, UF_pend, CEP_pend) VALUES (23100, 0, 'Rua 23100', '10', 'Centro', 'Goiania', 'GO', '74000000')")

            Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""numerosolicitantesp_c"":""S231"",""codigoacessosp_c"":231,""senhasp_c"":""s231"",""listaparcelastitular_selecionadas"":[" &
                "{""Empresa"":23100,""Obra"":""S2310"",""NumVen"":23100,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1234.5,""CodPes"":23100,""DataVenc"":""2024-01-10""}]}")

            Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
            Assert.Contains("INCLUSAO EFETUADA", texto)
            Dim registro = Function(coluna As String) CStr(api.Executar($"SELECT {coluna} FROM SPCSerasa WHERE Empresa_spc = 23100 AND NumVen_spc = 23100"))
            Assert.Equal("0", registro("Status_spc"))
            Assert.Contains("23100000196", registro("RastreioEnvio_spc"))
        Finally
            bureau.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' An installment whose inclusion the bureau accepts (return code 00) is included when the answer comes in two parts,
    ''' the return code and its message in the second: its SPC record is kept, active.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCIncluiParcelaComRespostaEmDuasPartes()
        Dim servidor As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        servidor.Start()
        Dim bureau = Task.Run(Sub()
                                  Using conexao = servidor.AcceptTcpClient()
                                      Dim fluxo = conexao.GetStream()
                                      Dim registro(913) As Byte
                                      Dim lidos = 0
                                      While lidos < registro.Length
                                          lidos += fluxo.Read(registro, lidos, registro.Length - lidos)
                                      End While
                                      Dim texto = Text.Encoding.Default.GetString(registro)
                                      Dim resposta = Text.Encoding.Default.GetBytes(texto.Substring(0, 498) & "00" & "INCLUSAO EFETUADA".PadRight(79) & texto.Substring(579))
                                      fluxo.Write(resposta, 0, 300)
                                      fluxo.Flush()
                                      Threading.Thread.Sleep(500)
                                      fluxo.Write(resposta, 300, resposta.Length - 300)
                                      While fluxo.Read(registro, 0, registro.Length) > 0
                                      End While
                                  End Using
                              End Sub)
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (23120, 'SPC 23120')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (23120, 'SPCBoaVista', 1)")
        api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (23120, '23120', '{{""IdEmpresa"":23120,""Ip"":""127.0.0.1"",""Porta"":""{CType(servidor.LocalEndpoint, Net.IPEndPoint).Port}"",""Sistema"":0}}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, Dtnasc_pes) VALUES (23120, 'Titular 23120', 0, '23120000167', '1980-05-20')")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, NumEnd_pend, Bairro_pend, Cidade_pend, UF_pend, CEP_pend) VALUES (23120, 0, 'Rua 23120', '10', 'Centro', 'Goiania', 'GO', '74000000')")

        Dim retorno = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""numerosolicitantesp_c"":""S231"",""codigoacessosp_c"":231,""senhasp_c"":""s231"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":23120,""Obra"":""S2312"",""NumVen"":23120,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1234.5,""CodPes"":23120,""DataVenc"":""2024-01-10""}]}")
        bureau.Wait(10000)
        servidor.Stop()

        Assert.Contains("INCLUSAO EFETUADA", retorno)
        Assert.Equal("0", CStr(api.Executar("SELECT Status_spc FROM SPCSerasa WHERE Empresa_spc = 23120 AND NumVen_spc = 23120")))
    End Sub

    Private Function Linhas(rota As String, json As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(api.Postar("IntegracaoSPC/" & rota, json))(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' The installments sent to SPC in the status asked for, of the works the user works in, each with the days it was
    ''' overdue when sent; another status and a work the user does not work in are left out.
    ''' </summary>
    <Fact>
    Public Sub ParcelasEnviadasAoSPCDasObrasDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (21100, 'SPC 21100')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (21100, 'SP21', 'Obra 21100'), (21100, 'SQ21', 'Outra 21100')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (21100, 'Titular 21100')")
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('S21', 'Parcela 21100')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U21100', 'SP21', 21100)")
        api.Executar("INSERT INTO SPCSerasa (Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, Status_spc, EnviadoPara_spc, DataVenc_spc, DataCad_spc) VALUES " &
            "(21100, 21100, 'SP21', 21100, 'S21', 1, 1, 500, 21100, 0, 0, '2024-01-10', '2024-01-25'), (21101, 21100, 'SP21', 21100, 'S21', 2, 1, 500, 21100, 1, 0, '2024-02-10', '2024-02-25'), " &
            "(21102, 21100, 'SQ21', 21101, 'S21', 1, 1, 500, 21100, 0, 0, '2024-01-10', '2024-01-25')")

        Dim parcelas = Linhas("ConsultarParcelasTitularEnviadasSPC", "{""status"":0,""lista_titular"":"""",""listaemp_obr"":"""",""usuario_logado"":""U21100""}")
        Assert.Equal({"21100 Parcela 21100 Titular 21100 15"}, parcelas.Select(Function(p) $"{p("Num_spc")} {p("Descricao_par")} {p("Nome_pes")} {p("DiasDeAtrasoEnvio")}"))
    End Sub

    ''' <summary>
    ''' The installments sent to SPC of the sales' main holders that may leave it: only those received when so asked, all
    ''' of them otherwise.
    ''' </summary>
    <Fact>
    Public Sub ParcelasParaExcluirDoSPCRecebidasOuTodas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (21110, 'SPC 21110')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (21110, 'SP21', 'Obra 21110')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (21110, 'Titular 21110')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven) VALUES (21110, 'SP21', 21110)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (21110, 'SP21', 21110, 21110, 0)")
        api.Executar("INSERT INTO SPCSerasa (Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, Status_spc, EnviadoPara_spc, DataVenc_spc) VALUES " &
            "(21110, 21110, 'SP21', 21110, 'P', 1, 1, 500, 21110, 0, 0, '2024-01-10'), (21111, 21110, 'SP21', 21110, 'P', 2, 1, 500, 21110, 0, 0, '2024-02-10')")
        api.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, EParte_Rec) VALUES (21110, 'SP21', 21110, 1, 'P', 1, 0)")
        Dim parcelas = Function(recebidas As Boolean) Linhas("ConsultarParcelasTitularRemessaExcluirSPC", "{""status"":0,""filtrar_portitular_principal"":true,""filtrarpor_avalista"":false," &
            """lista_titular"":""21110"",""listaemp_obr"":"""",""filtrarso_recebidas"":" & recebidas.ToString().ToLower() & ",""naofiltrar_recebidas_parcial"":false}").Select(Function(p) CInt(p("Num_spc")))

        Assert.Equal({21110}, parcelas(True))
        Assert.Equal({21110, 21111}, parcelas(False).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' An installment whose remittance fails on the bureau's connection (its server takes the connection and drops it) is
    ''' answered with the connection error, and the error goes by mail to the sending user's address, from the corporate
    ''' account whose sender address is that user's login (the code picks the account by the login).
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCComErroDeConexaoEnviaEmail()
        Dim servidor As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        servidor.Start()
        Dim queda = Task.Run(Sub()
                                 Using conexao = servidor.AcceptSocket()
                                     conexao.LingerState = New Net.Sockets.LingerOption(True, 0)
                                 End Using
                             End Sub)
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr) VALUES ('sp@x.com', 'Envio SPC 66', 'spc66@example.com')")
        api.ContaDeEmail("sp@x.com")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (6608, 'SPC 6608')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (6608, 'SPCBoaVista', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (6608, '6608', " &
            $"'{{""IdEmpresa"":6608,""Ip"":""127.0.0.1"",""Porta"":""{CType(servidor.LocalEndpoint, Net.IPEndPoint).Port}"",""Sistema"":0,""Solicitante"":""S66"",""CodAcesso"":""6608""}}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes, Dtnasc_pes) VALUES (66080, 'Titular 66080', 0, '86288366757', '1980-05-10')")
        api.Executar("INSERT INTO PesEndereco (CodPes_pend, Tipo_pend, Endereco_pend, Bairro_pend, Cidade_pend, UF_pend, CEP_pend) VALUES (66080, 0, 'Rua 66080', 'Centro', 'Goiania', 'GO', '74000000')")

        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""sp@x.com"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":6608,""Obra"":""S6608"",""NumVen"":66080,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":66080,""DataVenc"":""2024-01-10""}]}")
        queda.Wait()
        servidor.Stop()
        Dim email = api.EmailRecebido("spc66@example.com")
        Assert.Matches("^Erro no envio do registro \d+ ao SPC\.$", email?.Subject)
        Assert.Contains("ERRO DE CONEX", email.HtmlBody)
    End Sub

    ''' <summary>
    ''' The instalments of the sales' holders to include in SPC, from the application server: those overdue the days asked
    ''' or more and not in SPC already; one overdue fewer days, one not due and one already sent are left out.
    ''' </summary>
    <Fact>
    Public Sub ParcelasParaIncluirNoSPCAtrasadasENaoEnviadas()
        Dim dia = Function(dias As Integer) Date.Today.AddDays(-dias).ToString("yyyy-MM-dd")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (32020, 'Titular 32020')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (32020, 'SI32', 32020, 32020)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (32020, 'SI32', 32020, 32020, 0)")
        api.Executar($"INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc) VALUES " &
            $"(32020, 'SI32', 32020, 1, 'P', 1, '{dia(90)}', 510), (32020, 'SI32', 32020, 2, 'P', 1, '{dia(60)}', 520), (32020, 'SI32', 32020, 3, 'P', 1, '{dia(10)}', 530), (32020, 'SI32', 32020, 4, 'P', 1, '{dia(-20)}', 540)")
        api.Executar($"INSERT INTO SPCSerasa (Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, Status_spc, EnviadoPara_spc, DataVenc_spc) VALUES " &
            $"(32020, 32020, 'SI32', 32020, 'P', 1, 1, 510, 32020, 0, 0, '{dia(90)}')")

        Dim parcelas = api.ComServidorDeAplicacao(Function() Linhas("ConsultarParcelasTitularRemessaIncluirSPC", "{""atrasonoumais_dias"":30,""atrasonandias_inicio"":0,""atrasonandias_fim"":0,""maioratrason_dias"":0," &
            """qtdeparcelas_atrasadas"":0,""filtrar_portitular_principal"":true,""lista_titular"":""32020"",""listaemp_obr"":""32020|SI32"",""naobuscar_custas"":false}").ToList())

        Assert.Equal({"2 520 60 Titular 32020"}, parcelas.Select(Function(p) $"{p("numParc")} {CDec(p("ValParc"))} {p("DiasAtraso")} {p("NomeTitular")}"))
    End Sub
End Class
