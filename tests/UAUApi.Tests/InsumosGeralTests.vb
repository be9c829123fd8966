Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class InsumosGeralTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A supply read by its code comes with its default unit in place of the unit of its own record.</summary>
    <Fact>
    Public Sub InsumoPorChaveVemComSuaUnidadePadrao()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I8100', 'Cimento 8100', 'U8100')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I8100', 'U8100', 0), ('I8100', 'U8101', 1)")

        Dim insumos = JArray.Parse(api.Postar("InsumosGeral/ConsultarInsumosGeralPorChave", "{""codigo"":""I8100"",""descricao"":""Cimento 8100"",""usuario"":""U8100""}")).Skip(1)
        Assert.Equal({"Cimento 8100 U8101"}, insumos.Select(Function(i) CStr(i("Descr_ins")) & " " & CStr(i("Unid_ins"))))
    End Sub

    ''' <summary>The supplies whose description holds the part asked come back, each with its default unit where it has one.</summary>
    <Fact>
    Public Sub InsumosPorParteDaDescricao()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I1205', 'Tijolo 12050 furado', 'W1205'), ('I1206', 'Tijolo 12050 macico', 'W1207'), ('I1207', 'Telha 12050', 'W1205')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I1205', 'W1205', 0), ('I1205', 'W1206', 1)")

        Dim insumos = JArray.Parse(api.Postar("InsumosGeral/ConsultarInsumosGeralPorDescricao", "{""Descricao"":""Tijolo 12050""}")).Skip(1)

        Assert.Equal({"I1205 W1206", "I1206 W1207"}, insumos.Select(Function(i) CStr(i("Cod_ins")) & " " & CStr(i("Unid_ins"))).OrderBy(Function(i) i))
    End Sub

    ''' <summary>The active, confirmed supplies whose description is like the one sent, each with its default unit's description; an inactive one is left out.</summary>
    <Fact>
    Public Sub InsumosAtivosEConfirmadosComAUnidadePadrao()
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U2301', 'Saco 23010')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins, Conf_ins) VALUES ('I23010', 'Cimento 23010', 0, 1), ('I23011', 'Cimento 23011', 1, 1), ('I23012', 'Cal 23012', 0, 1)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I23010', 'U2301', 1), ('I23011', 'U2301', 1), ('I23012', 'U2301', 1)")

        Dim insumos = JArray.Parse(api.Postar("InsumosGeral/ConsultarInsumosGeral", "{""descricao_insumo"":""Cimento 2301%"",""item_manutencao"":2,""patrimonio"":2}"))(0)("InsumosGeral").Skip(1)
        Assert.Equal({"I23010 Saco 23010"}, insumos.Select(Function(i) CStr(i("Cod_ins")) & " " & CStr(i("Descricao_Un"))))
    End Sub

    ''' <summary>
    ''' Supplies updated in a batch get the description and price sent and the day of the change: the changed rows go through a
    ''' bulk load into a global temporary table, which then updates the supplies. A purchase frequency sent with a space before
    ''' its code is stored as the code the validation found, as the payment type beside it is; a daily working capacity sent with
    ''' a space before it is stored as the five characters the validation measured.
    ''' </summary>
    <Fact>
    Public Sub InsumosAtualizadosEmLote()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins) VALUES ('I23020', 'Tinta 23020', 'GL', 10), ('I23021', 'Verniz 23021', 'GL', 20)")
        api.Executar("INSERT INTO TipoVenc (Cod_tv, Descr_tv, AtInat_tv) VALUES ('T472', 'Quinzenal 47002', 0)")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I23020"",""descricao"":""Tinta acrilica 23020"",""preco"":""12.5"",""frequenciaCompra"":"" T472"",""comoPagar"":"" T472""}," &
                   "{""codigo"":""I23021"",""descricao"":""Verniz 23021"",""preco"":""21.75"",""capacidadeDiariaTrabalho"":"" 08:30""}]}")
        ' The payment type goes again at once: Proposta/BuscaTiposVencimento lists every type.
        api.Executar("DELETE FROM TipoVenc WHERE Cod_tv = 'T472'")

        Dim valores = Function(coluna As String) From codigo In {"I23020", "I23021"} Select api.Executar($"SELECT {coluna} FROM InsumosGeral WHERE Cod_ins = '{codigo}'")
        Assert.Equal({"Tinta acrilica 23020", "Verniz 23021"}, valores("Descr_ins").Select(Function(v) CStr(v)))
        Assert.Equal({12.5, 21.75}, valores("CAST(Preco_ins AS FLOAT)").Select(Function(v) CDbl(v)))
        Assert.Equal({Date.Today, Date.Today}, valores("DataAlt_ins").Select(Function(v) CDate(v)))
        Assert.Equal("[T472] [T472]", api.Executar("SELECT '[' + Tcompra_ins + '] [' + Tvenc_ins + ']' FROM InsumosGeral WHERE Cod_ins = 'I23020'"))
        Assert.Equal("[08:30]", api.Executar("SELECT '[' + CapacTrabEquip_ins + ']' FROM InsumosGeral WHERE Cod_ins = 'I23021'"))
    End Sub

    ''' <summary>
    ''' A batch update keeps the valid supplies and names the one whose code is not registered, which is not created; the price
    ''' sent is rounded to the decimal places of the general setting WPreUnitCasasDec (4).
    ''' </summary>
    <Fact>
    Public Sub InsumoInexistenteDoLoteERecusadoEOPrecoArredondadoNasCasasConfiguradas()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins) VALUES ('I28400', 'Cimento 28400', 'SC', 10)")

        Dim resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""I28400"",""preco"":""31.23456""}," &
            "{""codigo"":""I28499"",""preco"":""5""}]}", Text.Encoding.UTF8, "application/json")).Result

        Dim texto = resposta.Content.ReadAsStringAsync().Result
        Assert.Contains("O código 'I28499' não existe no cadastro de insumos.", texto)
        Assert.Equal(31.2346, CDbl(api.Executar("SELECT CAST(Preco_ins AS FLOAT) FROM InsumosGeral WHERE Cod_ins = 'I28400'")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM InsumosGeral WHERE Cod_ins = 'I28499'")))

        ' A code sent with an apostrophe is named as the others are, and the valid supply beside it is still saved.
        resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""I28400"",""preco"":""40""}," &
            "{""codigo"":""I'82000"",""preco"":""5""}]}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("O código 'I`82000' não existe no cadastro de insumos.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(40, CDbl(api.Executar("SELECT CAST(Preco_ins AS FLOAT) FROM InsumosGeral WHERE Cod_ins = 'I28400'")))

        ' A code sent with a space inside is the stored supply once the space is removed, as the validation removes it.
        resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""I28 400"",""preco"":""50""}]}", Text.Encoding.UTF8, "application/json")).Result
        Assert.DoesNotContain("não existe no cadastro de insumos", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(50, CDbl(api.Executar("SELECT CAST(Preco_ins AS FLOAT) FROM InsumosGeral WHERE Cod_ins = 'I28400'")))
    End Sub

    ''' <summary>
    ''' A supply made inactive while a corporate agreement in force holds it is saved, and the answer tells that the agreement holds
    ''' it (the informative check of the batch update).
    ''' </summary>
    <Fact>
    Public Sub InsumoInativadoEmAcordoVigenteEAvisado()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, AtInat_ins) VALUES ('I51001', 'Areia 51001', 'M3', 0)")
        api.Executar("INSERT INTO AcordoCorporativo (Num_ac, DataInicio_ac, DataTermino_ac, AtInat_ac) VALUES (51001, '2020-01-01', '2099-12-31', 0)")
        api.Executar("INSERT INTO AcordoCorporativoInsumos (Num_aci, NumAc_aci, CodIns_aci) VALUES (51001, 51001, 'I51001')")

        Dim resposta = CStr(JToken.Parse(api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I51001"",""status"":1}]}")))

        Assert.Contains("Foi alterado o campo 'Status' para inativo, no entanto existe acordo(s) corporativo(s) vigente(s)", resposta)
        Assert.Equal(1, CInt(api.Executar("SELECT AtInat_ins FROM InsumosGeral WHERE Cod_ins = 'I51001'")))
    End Sub

    ''' <summary>
    ''' In a batch, a supply held by a corporate agreement in force whose description alone changes gets no notice of being made
    ''' inactive because another supply of the batch was.
    ''' </summary>
    <Fact>
    Public Sub AvisoDeInativacaoSoParaOInsumoInativado()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, AtInat_ins) VALUES ('I51011', 'Brita 51011', 'M3', 0), ('I51012', 'Cal 51012', 'SC', 0)")
        api.Executar("INSERT INTO AcordoCorporativo (Num_ac, DataInicio_ac, DataTermino_ac, AtInat_ac) VALUES (51012, '2020-01-01', '2099-12-31', 0)")
        api.Executar("INSERT INTO AcordoCorporativoInsumos (Num_aci, NumAc_aci, CodIns_aci) VALUES (51012, 51012, 'I51012')")

        Assert.Equal("", CStr(JToken.Parse(api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I51011"",""status"":1},{""codigo"":""I51012"",""descricao"":""Cal hidratada 51012""}]}"))))
    End Sub

    ''' <summary>
    ''' In a batch, a supply with no default unit whose unit link is made inactive is saved so, not refused with the default unit
    ''' of another supply of the batch as its own.
    ''' </summary>
    <Fact>
    Public Sub UnidadePadraoAtualEDoProprioInsumo()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('W5131', 'Saco 51031', 0), ('W5132', 'Quilo 51032', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins) VALUES ('I51031', 'Gesso 51031', 0), ('I51032', 'Prego 51032', 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns, AtInat_UnIns, UsrCad_UnIns, DataCad_UnIns) VALUES ('I51031', 'W5131', 0, 0, 'ANA', '2024-01-01'), ('I51032', 'W5132', 1, 0, 'ANA', '2024-01-01')")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I51031"",""unidadesInsumo"":[{""unidade"":""W5131"",""unidadePadrao"":0,""unidadeAtiva"":1}]}," &
                   "{""codigo"":""I51032"",""unidadesInsumo"":[{""unidade"":""W5132"",""unidadePadrao"":1,""unidadeAtiva"":0}]}]}")

        Assert.Equal(1, CInt(api.Executar("SELECT AtInat_UnIns FROM UnidInsumoGeral WHERE CodIns_UnIns = 'I51031'")))
    End Sub

    ''' <summary>
    ''' Supplies whose description alone is sent, with no units, get the new description, also one with a default unit; one with
    ''' quality (SGQ) data keeps it, and its quotation date, purchase frequency and way of paying: a field not sent is left as stored.
    ''' </summary>
    <Fact>
    Public Sub InsumoComUnidadePadraoAtualizadoSemUnidades()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('W5141', 'Metro 51041', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins) VALUES ('I51041', 'Tubo 51041', 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns, AtInat_UnIns, UsrCad_UnIns, DataCad_UnIns) VALUES ('I51041', 'W5141', 1, 0, 'ANA', '2024-01-01')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins, Dtcot_ins, Tcompra_ins, Tvenc_ins) VALUES ('I13560', 'Manta 13560', 0, '2024-03-01', 'M', 'AV')")
        api.Executar("INSERT INTO insumossgq (CodInsumo_ins, Especi_ins, Crite_ins, Verifi_ins, Controlar_ins) VALUES ('I13560', 'Norma 13560', 'Criterio 13560', 1, 1)")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I51041"",""descricao"":""Tubo PVC 51041""},{""codigo"":""I13560"",""descricao"":""Manta asfaltica 13560""}]}")

        Assert.Equal("Tubo PVC 51041", api.Executar("SELECT Descr_ins FROM InsumosGeral WHERE Cod_ins = 'I51041'"))
        Assert.Equal("Manta asfaltica 13560", api.Executar("SELECT Descr_ins FROM InsumosGeral WHERE Cod_ins = 'I13560'"))
        Assert.Equal("Norma 13560 Criterio 13560 1", api.Executar("SELECT ISNULL(Especi_ins, '') + ' ' + ISNULL(Crite_ins, '') + ' ' + CAST(Verifi_ins AS VARCHAR) FROM insumossgq WHERE CodInsumo_ins = 'I13560'"))
        Assert.Equal("2024-03-01 M AV", api.Executar("SELECT ISNULL(CONVERT(VARCHAR(10), Dtcot_ins, 120), '') + ' ' + ISNULL(Tcompra_ins, '') + ' ' + ISNULL(Tvenc_ins, '') FROM InsumosGeral WHERE Cod_ins = 'I13560'"))
    End Sub

    ''' <summary>
    ''' A supply with no quality (SGQ) data yet given its specification gets its quality row with it, and the batch's event that
    ''' logs the change names the supply by its code, as every other change of the batch is.
    ''' </summary>
    <Fact>
    Public Sub EspecificacaoSGQDeInsumoSemDadosDeQualidade()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins) VALUES ('I51051', 'Manta 51051', 0)")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I51051"",""especificacaoSGQ"":""Norma 51051""}]}")

        Assert.Equal("Norma 51051", api.Executar("SELECT Especi_ins FROM insumossgq WHERE CodInsumo_ins = 'I51051'"))
        Assert.Contains("Insumo: I51051 -", CStr(api.Executar("SELECT Descricao_ev FROM Eventos WHERE Chave_ev = 'Insumo Geral Em Massa' AND Descricao_ev LIKE '%Norma 51051%'")))
    End Sub

    ''' <summary>
    ''' A supply with no quality (SGQ) data listed twice in one batch with the same specification gets its quality row, as when
    ''' listed once, and its change is logged once.
    ''' </summary>
    <Fact>
    Public Sub InsumoRepetidoNoLoteGanhaSeusDadosDeQualidade()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins) VALUES ('I44003', 'Manta 44003', 0)")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I44003"",""especificacaoSGQ"":""Norma 44003""},{""codigo"":""I44003"",""especificacaoSGQ"":""Norma 44003""}]}")

        Assert.Equal("Norma 44003", api.Executar("SELECT Especi_ins FROM insumossgq WHERE CodInsumo_ins = 'I44003'"))
        Dim evento = CStr(api.Executar("SELECT Descricao_ev FROM Eventos WHERE Chave_ev = 'Insumo Geral Em Massa' AND Descricao_ev LIKE '%Norma 44003%'"))
        Assert.Equal(evento.IndexOf("Insumo: I44003 -"), evento.LastIndexOf("Insumo: I44003 -"))
    End Sub

    ''' <summary>
    ''' A supply sent with its code in other letters than stored (i23920 for I23920) whose only unit, its current default, is sent
    ''' as no longer default is refused as any supply giving up its default unit with none in its place, and the unit stays default.
    ''' </summary>
    <Fact>
    Public Sub UnidadePadraoAbandonadaRecusadaComOCodigoDoInsumoEmMinusculas()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('W2392', 'Saco 23920', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins) VALUES ('I23920', 'Argamassa 23920', 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns, AtInat_UnIns, UsrCad_UnIns, DataCad_UnIns) VALUES ('I23920', 'W2392', 1, 0, 'ANA', '2024-01-01')")

        Dim resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""i23920"",""unidadesInsumo"":" &
            "[{""unidade"":""W2392"",""unidadePadrao"":0,""unidadeAtiva"":1}]}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Contains("A unidade padrão atual do insumo está informada para não ser mais a padrão", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(1, CInt(api.Executar("SELECT Padrao_UnIns FROM UnidInsumoGeral WHERE CodIns_UnIns = 'I23920'")))
    End Sub

    ''' <summary>
    ''' A supply replaced by another in one composition named with its code in other letters than stored (c23930 for C23930) is
    ''' replaced there, as the composition is looked up: the composition's item becomes the replacement.
    ''' </summary>
    <Fact>
    Public Sub InsumoSubstituidoNaComposicaoInformadaEmMinusculas()
        api.Permitir("OBINSGER")
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, AtInat_ins) VALUES ('I23930', 'Cal 23930', 'SC', 10, 0), ('I23931', 'Cal hidratada 23931', 'SC', 12, 0)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C23930', 'Reboco 23930', 'M2', 'D', 0)")
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C23930', 'I23930', 2, 10, 'SC')")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I23930"",""codigoInsumoSubstituirNasComposicoes"":""I23931""," &
                   """ComposicoesSubstituir"":[{""codigoComposicao"":""c23930""}]}]}")
        Assert.Equal("I23931", api.Executar("SELECT Ins_cins FROM CompInsGeral WHERE Comp_cins = 'C23930'"))
    End Sub

    ''' <summary>
    ''' A supply replaced by another with a composition left blank is replaced in every composition that holds it, as a blank
    ''' composition code means: both compositions' items become the replacement.
    ''' </summary>
    <Fact>
    Public Sub InsumoSubstituidoEmTodasAsComposicoesComAComposicaoEmBranco()
        api.Permitir("OBINSGER")
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, AtInat_ins) VALUES ('I23940', 'Brita 23940', 'M3', 10, 0), ('I23941', 'Brita lavada 23941', 'M3', 12, 0)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C23940', 'Concreto 23940', 'M3', 'D', 0), ('C23941', 'Contrapiso 23941', 'M2', 'D', 0)")
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C23940', 'I23940', 0.8, 10, 'M3'), ('C23941', 'I23940', 0.1, 10, 'M3')")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I23940"",""codigoInsumoSubstituirNasComposicoes"":""I23941""," &
                   """ComposicoesSubstituir"":[{""codigoComposicao"":""""}]}]}")
        Assert.Equal("C23940 I23941|C23941 I23941", api.Executar("SELECT MIN(Comp_cins + ' ' + Ins_cins) + '|' + MAX(Comp_cins + ' ' + Ins_cins) FROM CompInsGeral WHERE Comp_cins IN ('C23940', 'C23941')"))
    End Sub

    ''' <summary>
    ''' A supply's replacement in a composition, sent by a user who may change supplies (OBINSGER) but not compositions (OBCOMGER), is
    ''' refused for want of that permission, and the composition keeps its item.
    ''' </summary>
    <Fact>
    Public Sub InsumoNaoSubstituidoNaComposicaoSemPermissaoDeAlterarComposicoes()
        api.Permitir("OBINSGER")
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, AtInat_ins) VALUES ('I13400', 'Cal 13400', 'SC', 10, 0), ('I13401', 'Cal hidratada 13401', 'SC', 12, 0)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C13400', 'Reboco 13400', 'M2', 'D', 0)")
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C13400', 'I13400', 2, 10, 'SC')")
        api.Executar("UPDATE UsrProg SET Atrib_up = 2 WHERE User_up = 'TESTES' AND Prog_up = 'OBCOMGER'")
        Try
            Dim resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""I13400"",""codigoInsumoSubstituirNasComposicoes"":""I13401""," &
                """ComposicoesSubstituir"":[{""codigoComposicao"":""C13400""}]}]}", Text.Encoding.UTF8, "application/json")).Result

            Assert.Contains("As alterações dos insumos nas composições não puderam ser realizadas", resposta.Content.ReadAsStringAsync().Result)
            Assert.Equal("I13400", api.Executar("SELECT Ins_cins FROM CompInsGeral WHERE Comp_cins = 'C13400'"))
        Finally
            api.Executar("UPDATE UsrProg SET Atrib_up = 126 WHERE User_up = 'TESTES' AND Prog_up = 'OBCOMGER'")
        End Try
    End Sub

    ''' <summary>
    ''' A labour supply (group 1) sent with only its control set to 2 (budget) is refused, as a labour supply may not be
    ''' controlled by budget, and keeps its control by quantity: the check takes the group stored when none is sent.
    ''' </summary>
    <Fact>
    Public Sub InsumoDeMaoDeObraNaoPassaAControlePorVerba()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins, Tipo_ins, G1G2_ins) VALUES ('I14504', 'Pedreiro 14504', 0, 1, 1)")

        Dim resposta = api.Cliente.PostAsync("api/v1/InsumosGeral/AtualizarInsumosGeral", New StringContent("{""listaInsumosAtualizar"":[{""codigo"":""I14504"",""controle"":""2""}]}",
            Text.Encoding.UTF8, "application/json")).Result

        Assert.Contains("Insumo do grupo 1 - Mão de obra não pode ter o tipo de controle 2 - Verba.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(1, CInt(api.Executar("SELECT G1G2_ins FROM InsumosGeral WHERE Cod_ins = 'I14504'")))
    End Sub

    ''' <summary>
    ''' A labour supply (group 1) that calculates charges, moved to group 3 (materials) with no word on the charges, stops
    ''' calculating them: only groups 1 and 2 may, and a group outside them sets the charges to 0.
    ''' </summary>
    <Fact>
    Public Sub InsumoQueDeixaAMaoDeObraDeixaDeCalcularEncargo()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, AtInat_ins, Tipo_ins, Encargo_ins) VALUES ('I13420', 'Servente 13420', 0, 1, 1)")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I13420"",""grupo"":3}]}")

        Assert.Equal("3 0", api.Executar("SELECT CAST(Tipo_ins AS VARCHAR) + ' ' + CAST(Encargo_ins AS VARCHAR) FROM InsumosGeral WHERE Cod_ins = 'I13420'"))
    End Sub

    ''' <summary>
    ''' A supply whose default unit is moved to another of its units, with a new price, passes both to the compositions that
    ''' hold it: the composition's item takes the new default unit along with the new price.
    ''' </summary>
    <Fact>
    Public Sub NovaUnidadePadraoEPrecoPassamAsComposicoes()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('W1451', 'Saco 14510', 0), ('W1452', 'Quilo 14510', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, AtInat_ins) VALUES ('I14510', 'Cimento 14510', 'W1451', 10, 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns, AtInat_UnIns, UsrCad_UnIns, DataCad_UnIns) VALUES ('I14510', 'W1451', 1, 0, 'ANA', '2024-01-01'), ('I14510', 'W1452', 0, 0, 'ANA', '2024-01-01')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C14510', 'Reboco 14510', 'M2', 'D', 0)")
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C14510', 'I14510', 2, 10, 'W1451')")

        api.Postar("InsumosGeral/AtualizarInsumosGeral", "{""listaInsumosAtualizar"":[{""codigo"":""I14510"",""preco"":""0.5"",""unidadesInsumo"":[{""unidade"":""W1452"",""unidadePadrao"":1,""unidadeAtiva"":0}]}]}")

        Assert.Equal("W1452 0.5", api.Executar("SELECT Unid_cins + ' ' + CAST(CAST(Preco_cins AS FLOAT) AS VARCHAR) FROM CompInsGeral WHERE Comp_cins = 'C14510'"))
    End Sub

    ''' <summary>An input put in alone is stored, its permission checked for the signed-in user, who may change inputs (OBINSGER).</summary>
    <Fact>
    Public Sub InsumoInseridoPeloUsuarioLogado()
        api.Permitir("OBINSGER")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('U9101', 'Metro cubico', 0)")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) SELECT 'ConfGeral', 'WPreUnitCasasDec', '4' WHERE NOT EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPreUnitCasasDec')")

        api.Postar("InsumosGeral/InserirInsumosGeral", "{""codigo"":""I99101"",""descricao"":""Areia 99101"",""unidade"":""U9101"",""usuario"":""ANA""}")

        Assert.Equal("Areia 99101", api.Executar("SELECT Descr_ins FROM InsumosGeral WHERE Cod_ins = 'I99101'"))
    End Sub
End Class
