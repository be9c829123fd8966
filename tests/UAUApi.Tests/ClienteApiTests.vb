Imports RestSharp

''' <summary>
''' The client library (UAUApi.Client) against the started API: each client is built with the fixture's address and the
''' prefix of the API's routes.
''' </summary>
<Collection("Api")>
Public Class ClienteApiTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The fuel type's deletion check reaches its route (written with "ã") and answers why a type in use stays.</summary>
    <Fact>
    Public Sub ValidarExclusaoTipoCombustivelChegaNaRota()
        api.Permitir("PTTIPOCOMBUSTIVEL")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (87110, 'V4211')")
        Dim tipos = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsTipoCombustivel.wsTipoCombustivel(uri, token))

        Assert.Contains("Existe um equipamento", tipos.ValidarExclusãoTipoCombustivel("V4211", ApiFixture.Usuario))
    End Sub

    ''' <summary>A work read by its key comes back with its row, in the one table the route answers.</summary>
    <Fact>
    Public Sub ObraPelaChaveVemComoTabela()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (30210, 'G4212', 'Obra 87120')")
        Dim obras = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsObras.wsObras(uri, token))

        Assert.Equal({"Obra 87120"}, obras.ConsultarObraPorChave(30210, "G4212").Tables(0).Rows.Cast(Of DataRow)().Select(Function(l) CStr(l("Descr_obr"))))
    End Sub

    ''' <summary>A budget's service line read by its key, and by its external code, comes back with its row, in the one table the route answers.</summary>
    <Fact>
    Public Sub ServicoDoOrcamentoPelaChaveVemComoTabela()
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, CodExternoInteg_pla) VALUES (30211, 'G4213', 1, 'S1', '01', 7, 'Alvenaria 87130', 'X87130')")
        Dim orcamento = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsModeloVenda.wsOrcamento(uri, token))
        Dim descricao = Function(ds As DataSet) CStr(ds.Tables(0).Rows(0)("Descr_pla"))

        Assert.Equal("Alvenaria 87130", descricao(orcamento.ConsultarServicoOrcamentoPorChave(30211, "G4213", 1, "01", "S1")))
        orcamento = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsModeloVenda.wsOrcamento(uri, token))
        Assert.Equal("Alvenaria 87130", descricao(orcamento.ConsultarServicoOrcamentoPorChave(30211, "G4213", 1, "01", "S1", "X87130")))
    End Sub

    ''' <summary>The mobile dashboard's cards, asked through the client, hold the supplier's cash card of the work.</summary>
    <Fact>
    Public Sub CardsDoDashboardMobileChegamNaRota()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (30145, 'Empresa 30145')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (30145, 'CL145', 'Galpao 86145')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (86145, 'Fornecedor 86145')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CL86145', 'Cimento 86145')")
        api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":86145,""CodigoEmpresa"":30145,""CodigoObra"":""CL145"",""CodigoInsumo"":""CL86145"",""Usuario"":""ROOT""," &
            """Tipo"":""C"",""Quantidade"":2,""Preco"":50,""DataPagamento"":""" & Date.Today.ToString("yyyy-MM-dd") & """}")
        Dim dashboard = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.WsDashboardMobile.WsDashboardMobile(uri, token))

        Dim cards = Newtonsoft.Json.Linq.JObject.Parse(dashboard.BuscarCardsDashboard(30145, "CL145", 86145))

        Assert.Equal(100D, cards("CaixaObra").Value(Of Decimal)("Saldo"))
    End Sub

    ''' <summary>The equipment category's deletion check reaches its route (written with "ã") and answers why a category in use stays.</summary>
    <Fact>
    Public Sub ValidarExclusaoCategoriaEquipamentoChegaNaRota()
        api.Permitir("PTCATEGORIAEQUIPAMENTO")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, CodCatEqu_Equ) VALUES (86146, 0, 86146)")
        Dim categorias = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsCategoriaEquipamento.wsCategoriaEquipamento(uri, token))

        Assert.Contains("Existe um equipamento", categorias.ValidarExclusãoDados("86146", ApiFixture.Usuario))
    End Sub

    ''' <summary>The equipment colour's deletion check reaches its route (written with "ã") and answers why a colour in use stays.</summary>
    <Fact>
    Public Sub ValidarExclusaoCorEquipamentoChegaNaRota()
        api.Permitir("PTCOREQUIPAMENTO")
        api.Executar("INSERT INTO Equipamento (NumPat_Equ, TipoControle_Equ, CodCorEqu_Equ) VALUES (86147, 0, 86147)")
        Dim cores = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsCorEquipamento.wsCorEquipamento(uri, token))

        Assert.Contains("Existe um equipamento", cores.ValidarExclusãoDados("86147", ApiFixture.Usuario))
    End Sub

    ''' <summary>An input put into a composition through the client, then altered through it, keeps the coefficient and price last sent.</summary>
    <Fact>
    Public Sub InsumoDaComposicaoInseridoEAlteradoPeloCliente()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp) VALUES ('C86148', 'Alvenaria 86148', 'M2', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I86148', 'Tijolo 86148')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I86148', 'MIL', 1)")
        Dim composicoes = Function() api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsComposicoes.wsComposicoes(uri, token))
        Dim valor = Function(coluna As String) Convert.ToString(api.Executar($"SELECT CAST({coluna} AS FLOAT) FROM CompInsGeral WHERE Comp_cins = 'C86148' AND Ins_cins = 'I86148'"), Globalization.CultureInfo.InvariantCulture)

        composicoes().InserirInsumoComposicoesGeral("C86148", "I86148", 0, 0.035, 420)
        composicoes().AlterarInsumoComposicoesGeral("C86148", "I86148", 0.5, 32)

        Assert.Equal("0.5 32", valor("Coef_cins") & " " & valor("Preco_cins"))
    End Sub

    ''' <summary>An input put into a heavy-work composition through the client, then altered through it, keeps the productive coefficient last sent.</summary>
    <Fact>
    Public Sub InsumoDaComposicaoPesadaInseridoEAlteradoPeloCliente()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp, CivilPes_comp) VALUES ('C86149', 'Escavacao 86149', 'M3', 0, 1)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Tipo_ins, Encargo_ins) VALUES ('I86149', 'Caminhao 86149', 5, 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I86149', 'H', 1)")
        Dim composicoes = Function() api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsComposicoes.wsComposicoes(uri, token))
        Dim valores = Function() String.Join(" ", From coluna In {"CoefProd_cins", "CoefImProd_cins", "DMT_cins"}
                                                   Select Convert.ToString(api.Executar($"SELECT CAST({coluna} AS FLOAT) FROM CompInsGeral WHERE Comp_cins = 'C86149' AND Ins_cins = 'I86149'"), Globalization.CultureInfo.InvariantCulture))

        composicoes().InserirInsumoComposicoesGeralPesada("C86149", "I86149", 0, 1, 250, 0.5, 0.2, 5)
        composicoes().AlterarInsumoComposicoesGeralPesada("C86149", "I86149", 1, 250, 0.7, 0.2, 5)

        Assert.Equal("0.7 0.2 5", valores())
    End Sub

    ''' <summary>A composition read by its code through the client comes back with its row, in the one table the route answers.</summary>
    <Fact>
    Public Sub ComposicaoPelaChaveVemComoTabela()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp) VALUES ('C86150', 'Laje 86150', 'M2', 0), ('C86151', 'Laje 86151', 'M2', 0)")
        Dim composicoes = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsComposicoes.wsComposicoes(uri, token))

        Assert.Equal({"Laje 86151"}, composicoes.ConsultarComposicoesPorChave("C86151").Tables(0).Rows.Cast(Of DataRow)().Select(Function(l) CStr(l("Descr_comp"))))
    End Sub

    ''' <summary>A slip reprinted in the offline base, sent back through the client as the base's XML, is written with its new value.</summary>
    <Fact>
    Public Sub BoletoReimpressoOfflineChegaPeloCliente()
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, DataGera_Bol, DataEmis_Bol, ValDoc_Bol, DataVenc_Bol) VALUES (86180, 30180, '2024-01-05', '2024-01-05', 100, '2024-02-10')")
        Dim carga As New Xml.XmlDocument
        carga.LoadXml("<RetornoBoletoOffline><BoletosReimpressos><BoletoReimpresso><Banco>30180</Banco><SeuNumero>86180</SeuNumero><ValorBoleto>150.25</ValorBoleto>" &
            "<DataVencimento>2024-03-10T00:00:00</DataVencimento><LinhaDigitavel>L86180</LinhaDigitavel><DataAlteracao>2024-03-01T00:00:00</DataAlteracao></BoletoReimpresso>" &
            "</BoletosReimpressos><IdentificacaoBaseDeDados>BASE86180</IdentificacaoBaseDeDados></RetornoBoletoOffline>")
        Dim boletos = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsBoletoOffline.wsBoletoOffline(uri, token))

        boletos.AtualizaDadosBoletosReimpressos(carga)

        Assert.Equal("150.25 L86180", api.Executar("SELECT CAST(ValDoc_Bol AS varchar) + ' ' + LinhaDigitavel_Bol FROM Boleto WHERE SeuNum_Bol = 86180 AND Banco_Bol = 30180"))
    End Sub

    ''' <summary>The cargo of slips asked through the client comes back as the XML the route sends, with a slip deleted since the date asked; none after it.</summary>
    <Fact>
    Public Sub CargaDeBoletosOfflineChegaPeloCliente()
        api.Executar("INSERT INTO RecebAutoConfirmado (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea, NumBol_Rea, OcorrenciaExclusao_Rea, DataExclusao_Rea) " &
            "VALUES (86230, 30230, 1, 'P', 1, 30230, 'B4230', 86230, 1, 1, '2097-06-02')")
        Dim boletos = Function() api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsBoletoOffline.wsBoletoOffline(uri, token))

        Assert.Equal("86230", boletos().ObtemCargaDeBoletos(#2097-06-01#).SelectSingleNode("BoletoParaExcluir/BoletoParaExcluirXML/SeuNumero").InnerText)
        Assert.Null(boletos().ObtemCargaDeBoletos(#2097-06-03#))
    End Sub

    ''' <summary>An SPC remittance the route refuses comes back through the client as not done, with the route's reason.</summary>
    <Fact>
    Public Sub RemessaSPCRecusadaVoltaSemSucessoPeloCliente()
        Dim parcela As New Global.UAUApi.Models.IntegracaoSPC.ParcelasTitularSelecionadas With {
            .Empresa = 30152, .Obra = "S4020", .NumVen = 86200, .TipoPar = "P", .numParc = 1, .NumParcGer = 1, .ValParc = 1000, .CodPes = 86200, .DataVenc = #2024-01-10#}
        Dim spc = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsIntegracaoSPC.wsIntegracaoSPC(uri, token))

        Dim resultado = spc.EnviarRemessaSPC("I"c, "API", 0, "", 0, "", 0, 0, "", {parcela})

        Assert.False(resultado.Sucesso)
        Assert.EndsWith("A empresa da parcela não está vinculada a uma configuração!", resultado.Mensagem)
    End Sub

    ''' <summary>A pendency the route refuses for want of its message comes back through the client as not made, with the route's reason.</summary>
    <Fact>
    Public Sub PendenciaRecusadaVoltaSemSucessoPeloCliente()
        api.Permitir("GEPENDEN")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('P86210', 'Destino 86210', 0, 0)")
        Dim atendimento = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsAtendimento.WsAtendimento(uri, token))

        Dim resultado = atendimento.GerarPendencia("P86210", #2026-05-20#, #2026-05-18#, #2026-05-18 8:30:00 AM#, "", False, False, False, "")

        Assert.False(resultado.Sucesso)
        Assert.Equal("É obrigatório informar o parâmetro mensagem.", resultado.Mensagem)
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'P86210'")))
    End Sub

    ''' <summary>A file of the attachment folder read through the client as base64 decodes to its text.</summary>
    <Fact>
    Public Sub ArquivoEmBase64PeloCliente()
        IO.File.WriteAllText(api.PastaDeAnexos() & "\r86220.txt", "planta 86220")
        Dim anexos = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsAnexo.Anexo(uri, token))

        Assert.Equal("planta 86220", Text.Encoding.UTF8.GetString(Convert.FromBase64String(anexos.RetornaArquivoEmBytesBase64("r86220.txt"))))
    End Sub

    ''' <summary>A composition put in through the client reaches its route, which reads what was sent and refuses a cost type other than D or I, instead of the site's not-found page.</summary>
    <Fact>
    Public Sub InserirComposicaoChegaNaRota()
        Dim composicoes = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsComposicoes.wsComposicoes(uri, token))

        Dim erro = Assert.Throws(Of Global.UAUApi.Client.WebApiException)(Sub() composicoes.InserirComposicoes("C86161", "Piso 86161", "M2", 1, "U", 0, "", "", "ROOT"))

        Assert.Contains("O tipo de custo deve ser D - Direto ou I - Indireto.", erro.Message)
    End Sub

    ''' <summary>A maintenance item with a service linked to it, checked for deletion through the client, comes back as refused, with the route's reason.</summary>
    <Fact>
    Public Sub ExclusaoDeItemDaManutencaoRecusadaVoltaSemSucessoPeloCliente()
        api.Executar("INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt) VALUES (1, 87101, 1, 'I87101')")
        api.Executar("INSERT INTO ServItemManut (CodPes_ServMnt, NumItem_ServMnt, NumMnt_ServMnt, NumPat_ServMnt) VALUES (87101, 1, 1, 87101)")
        Dim manutencao = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsManutencaoPatrimonio.wsManutencaoPatrimonio(uri, token))

        Dim resultado = manutencao.ValidarExclusaoItemManutencao(New Global.UAUApi.Models.ManutencaoPatrimonio.ItensManut With {.num_itensmnt = 1, .nummnt_itensmnt = 1, .numpat_itensmnt = 87101, .codins_itensmnt = "I87101"})

        Assert.False(resultado.Sucesso)
        Assert.Contains("serviço(s) vinculado(s)", resultado.Mensagem)
    End Sub

    ''' <summary>A maintenance concluded through the client while its programmed revision has no return odometer comes back as refused, and stays open.</summary>
    <Fact>
    Public Sub ManutencaoConcluidaRecusadaVoltaSemSucessoPeloCliente()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I87102', 'Oleo 87102')",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I87102', 'L', 1)",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (87102, 'Troca de oleo 87102')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (87102, 30202, 'M4210', 'I87102', 'CAM-87102', 6)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (87102, 'ABC4210')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, HodometroRetorno_RevProg, DataAlt_RevProg, UsrAlt_RevProg) VALUES (87102, 87102, 1, 0, 3, NULL, '2024-05-02', 'ANA')",
            "INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, UsrCad_Mnt, DataCad_Mnt, Status_Mnt, Obs_Mnt) VALUES (87102, 1, 30202, 'M4210', 'ANA', '2024-05-02', 1, 'Revisao 87102')",
            "INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt, Qtde_ItensMnt, CodRevGer_ItensMnt, NumRevProg_ItensMnt, NumPatRevProg_ItensMnt) VALUES (1, 87102, 1, 'I87102', 1, 87102, 1, 87102)"}
            api.Executar(comando)
        Next
        Dim manutencao = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsManutencaoPatrimonio.wsManutencaoPatrimonio(uri, token))

        Dim resultado = manutencao.GravarManutencaoPatrimonio(New Global.UAUApi.Models.ManutencaoPatrimonio.Manutencao With {.Num_Mnt = 1, .NumPat_Mnt = 87102, .Empresa_Mnt = 30202, .Obra_Mnt = "M4210",
            .UsrCad_Mnt = "ANA", .DataCad_Mnt = #2024-05-02#, .DataAprov_mnt = #2024-05-04#, .DataReceb_Mnt = #2024-05-04#, .Status_Mnt = 2, .Obs_Mnt = "Revisao 87102"})

        Assert.False(resultado.Sucesso)
        Assert.Contains("hodômetro de término", resultado.Mensagem)
        Assert.Equal(1, CInt(api.Executar("SELECT Status_Mnt FROM Manutencao WHERE NumPat_Mnt = 87102 AND Num_Mnt = 1")))
    End Sub

    ''' <summary>A prospect that left a required field empty, validated through the client, comes back as refused, naming the field.</summary>
    <Fact>
    Public Sub ValidacaoCustomizadaDoProspectRecusadaVoltaSemSucessoPeloCliente()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, Email_ppt) VALUES (87103, 'Construtora 87103', 1, '2024-05-02', 'ANA', NULL)")
        api.Executar("INSERT INTO CampoObrigatorio (Processo_CampoObrig, Tabela_CampoObrig, Campo_CampoObrig, DescricaoCampo_CampoObrig) VALUES (2, 'Prospect', 'Email_ppt', 'E-mail')")
        Try
            Dim prospects = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsProspect.Prospect(uri, token))

            Dim resultado = prospects.GerenciarValidacoesCustomizadas(87103)

            Assert.False(resultado.Sucesso)
            Assert.Equal("Dados do prospect" & vbCrLf & "O campo 'E-mail' deve ser preenchido", resultado.Mensagem)
        Finally
            api.Executar("DELETE FROM CampoObrigatorio WHERE Processo_CampoObrig = 2 AND Tabela_CampoObrig = 'Prospect' AND Campo_CampoObrig = 'Email_ppt'")
        End Try
    End Sub

    ''' <summary>A general revision with items, deleted through the client, comes back as refused, and the revision stays.</summary>
    <Fact>
    Public Sub ExclusaoDeRevisaoGeralRecusadaVoltaSemSucessoPeloCliente()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('O87104', 'Oleo 87104')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('P4210', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (87104, 'Motores 87104')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (87104, 'Revisao 87104')")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES (1, 87104, 'O87104', 1, 'P4210', 87104)")
        Dim revisoes = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsRevisaoGeral.wsRevisaoGeral(uri, token))

        Dim resultado = revisoes.ExcluirRevisao(87104)

        Assert.False(resultado.Sucesso)
        Assert.Contains("possui itens cadastrados", resultado.Mensagem)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Codigo_RevGer = 87104")))
    End Sub

    ''' <summary>An asset's revision linked to a programmed revision, deleted through the client, comes back as refused, and the revision stays.</summary>
    <Fact>
    Public Sub ExclusaoDeRevisaoDoPatrimonioRecusadaVoltaSemSucessoPeloCliente()
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (87105, 'Revisao 87105')")
        api.Executar("INSERT INTO RevisaoPatrimonio (NumPat_RevPat, CodRevGer_RevPat) VALUES (87105, 87105)")
        api.Executar("INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (87105, 87105, 1, 0, 0)")
        Dim revisoes = api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsRevisaoPatrimonio.wsRevisaoPatrimonio(uri, token))

        Dim resultado = revisoes.ExcluirDadosRevisaoPatrimonio(87105, 87105)

        Assert.False(resultado.Sucesso)
        Assert.Contains("vinculo com alguma revisão programada", resultado.Mensagem)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoPatrimonio WHERE NumPat_RevPat = 87105")))
    End Sub

    ''' <summary>
    ''' A programmed revision whose maintenance was generated (3) can't be deleted, generate again or have its items saved through
    ''' the client, nor can a new one be saved approved (2) straight away: each comes back as refused, with the route's reason.
    ''' </summary>
    <Fact>
    Public Sub RevisaoProgramadaRecusadaVoltaSemSucessoPeloCliente()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I87106', 'Caminhao 87106')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (87106, 'Troca de oleo 87106')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (87106, 30206, '87106', 'I87106', 'CAM-87106', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (87106, 'ABC4216')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (87106, 87106, 1, 0, 3)"}
            api.Executar(comando)
        Next
        Dim revisoes = Function() api.ClienteDaBiblioteca(Function(uri, token) New Global.UAUApi.Client.wsRevisaoProgramada.wsRevisaoProgramada(uri, token))
        Dim revisao = Function(numero As Integer, status As Byte) New Global.UAUApi.Models.RevisaoProgramada.RevisaoProgramada With {
            .numpat_revprog = 87106, .codrevpat_revprog = 87106, .num_revprog = numero, .status_revprog = status, .dataprevista_revprog = #2024-06-01#, .datainicio_revprog = #2024-06-01#, .dataalt_revprog = #2024-03-01#, .usralt_revprog = "ANA"}
        Dim resumo = Function(r As Global.UAUApi.Models.ResultadoExecucao) $"{r.Sucesso} {r.Mensagem}"

        Assert.Equal("False Essa revisão já deu origem a uma ou mais manutenções, portanto, não poderá ser excluída. Verifique!", resumo(revisoes().ExcluirRevisaoProgramada(revisao(1, 3))))
        Assert.Equal("False A manutenção referente a esta revisão já foi gerada. Verifique!", resumo(revisoes().GerarManutencaoPatrimonio(1, 87106, 87106, "ANA")))
        Assert.Equal("False Não é possível alterar ou inserir qualquer item desta revisão, pois a manutenção referente a mesma já foi gerada. Verifique!",
                     resumo(revisoes().GravarItensRevisaoProgramada({}, 1, 87106, 87106)))
        Assert.Equal("False O status da revisão deve ser primeiramente registrado como 'Agendada'. Verifique!", resumo(revisoes().GravarDadosRevisaoProgramada(revisao(0, 2), 0)))
        Assert.Equal("1 3", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MAX(Status_RevProg) AS VARCHAR) FROM RevisaoProgramada WHERE NumPat_RevProg = 87106")))
    End Sub
End Class
