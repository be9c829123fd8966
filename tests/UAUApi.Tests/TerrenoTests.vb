Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class TerrenoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new proposal for a piece of land is saved under the number after the land's last proposal.</summary>
    <Fact>
    Public Sub PropostaNovaRecebeONumeroSeguinteDoTerreno()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (8160, 'Ofertante 8160')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T8160', 'Gleba 8160')")
        api.Executar("INSERT INTO OfertaTerreno (CodTerr_Of, Num_Of, CodOfertante_Of, Proposta_Of, TipoProposta_Of, ValorMetro_Of) VALUES ('T8160', 1, 8160, 'Primeira', 0, 100)")

        Dim numero = CInt(api.Postar("Terreno/GravarPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T8160"",""num_of"":0,""codofertante_of"":8160," &
            """valormetro_of"":120,""proposta_of"":""Segunda 8160"",""aprovado_of"":0,""tipoproposta_of"":0,""valorproposta_of"":240000},""usuario_logado"":""TESTES""}"))

        Assert.Equal(2, numero)
        Assert.Equal("Segunda 8160", CStr(api.Executar("SELECT Proposta_Of FROM OfertaTerreno WHERE CodTerr_Of = 'T8160' AND Num_Of = 2")))
    End Sub

    ''' <summary>
    ''' GravarTerreno saves a plot from the web with its saldo (area less APP), its VGV (lots times lot value) and its
    ''' boundary points in the order sent; a plot naming it as origin is its subdivision. The reads by code, by origin
    ''' and by broker, and the check of a code, answer them.
    ''' </summary>
    <Fact>
    Public Sub GravaTerrenoComCoordenadasEDesmembramento()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (19000, 'Corretor 19000')")
        Dim terreno = Function(codigo As String, area As Integer, extra As String) api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""" & codigo & """,""desc_terreno"":""Gleba " & codigo & """," &
            """descdetalhada_terreno"":""Perto do rio"",""area_total"":" & area & ",""area_app"":1500,""qtde_lote"":40,""valormedio_lote"":50000,""cod_responsavel"":19000,""coordenadas"":[[""-16.1"",""-49.1""],[""-16.2"",""-49.2""]]" & extra & "}")

        Assert.Equal("""T19000""", terreno("T19000", 10000, ""))
        Assert.Equal("""T19001""", terreno("T19001", 4000, ",""codigo_origem"":""T19000"",""unidarea_total"":""m2"",""unidtammin_lote"":""m2"""))
        Assert.Equal("8500 2000000", CStr(api.Executar("SELECT CAST(CAST(AreaSaldo_Terr AS INT) AS VARCHAR(10)) + ' ' + CAST(CAST(ValorVGV_Terr AS INT) AS VARCHAR(10)) FROM Terreno WHERE Codigo_Terr = 'T19000'")))
        Dim linhas = Function(rota As String, corpo As String, tabela As String, campos As String()) String.Join("|", JArray.Parse(api.Postar("Terreno/" & rota, corpo))(0)(tabela).Skip(1).
            Select(Function(l) String.Join(" ", campos.Select(Function(c) CStr(l(c))))))

        Assert.Equal("T19000 Gleba T19000 Corretor 19000", linhas("ConsultarTerrenoPorCodigo", "{""codigo_terreno"":""T19000""}", "Terreno", {"Codigo_Terr", "Descricao_Terr", "Nome_pes"}))
        Assert.Equal("1 -16.1 -49.1|2 -16.2 -49.2", linhas("ConsultarCoordendasPorCodigoTerreno", "{""codigo_terreno"":""T19000""}", "CoordenadasTerreno", {"NumSeq_CoorTerr", "Latitude_CoorTerr", "Longitude_CoorTerr"}))
        Assert.Equal("T19001 2500", linhas("ConsultarDesmembramentosPorCodigoTerrenoOrigem", "{""codigoterreno_orig"":""T19000""}", "Terreno", {"Codigo_Terr", "AreaSaldo_Terr"}))
        Assert.Equal("T19000|T19001", linhas("ConsultarTerrenoPorCodigoAgenciador", "{""codigo_agenciador"":19000}", "Terreno", {"Codigo_Terr"}))
        Assert.Equal("true false", api.Postar("Terreno/ExisteTerrenoComEsteCodigo", "{""codigo_terreno"":""T19001""}") & " " & api.Postar("Terreno/ExisteTerrenoComEsteCodigo", "{""codigo_terreno"":""T19009""}"))
    End Sub

    ''' <summary>A subdivision whose lot size has no unit is not saved, though its total area has one.</summary>
    <Fact>
    Public Sub DesmembramentoSemUnidadeDoLoteNaoEGravado()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr, Area_Terr, AreaSaldo_Terr) VALUES ('T50000', 'Gleba 50000', 10000, 10000)")
        api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""T50001"",""desc_terreno"":""Lote 50001"",""descdetalhada_terreno"":""Perto do rio""," &
            """area_total"":4000,""unidarea_total"":""m2"",""codigo_origem"":""T50000"",""coordenadas"":[]}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Terreno WHERE Codigo_Terr = 'T50001'")))
    End Sub

    ''' <summary>
    ''' A plot's proposals: listed with the bidder's name, read by key; one is deleted while no proposal is approved, and
    ''' once one is, ValidarPropostaAprovada refuses another approval (but not the approved one itself) and no proposal
    ''' can be deleted.
    ''' </summary>
    <Fact>
    Public Sub PropostasDoTerrenoExcluidasAteUmaSerAprovada()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (19010, 'Ofertante 19010')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T19010', 'Gleba 19010')")
        api.Executar("INSERT INTO OfertaTerreno (CodTerr_Of, Num_Of, CodOfertante_Of, Proposta_Of, TipoProposta_Of, ValorMetro_Of, Aprovado_Of) VALUES ('T19010', 1, 19010, 'Primeira', 0, 100, 0), ('T19010', 2, 19010, 'Segunda', 0, 120, 0)")
        Dim chave = Function(num As Integer) "{""codigo_terreno"":""T19010"",""numero_proposta"":" & num & "}"
        Dim excluir = Function(num As Integer) api.Postar("Terreno/ExcluirPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T19010"",""num_of"":" & num & "},""usuario_logado"":""TESTES""}")

        Assert.Equal("1 Primeira Ofertante 19010|2 Segunda Ofertante 19010", String.Join("|", JArray.Parse(api.Postar("Terreno/ConsultarPropostaPorCodigoTerreno", "{""codigo_terreno"":""T19010""}"))(0)("Terreno").Skip(1).
            Select(Function(l) $"{l("Num_Of")} {l("Proposta_Of")} {l("Nome_pes")}")))
        Assert.Equal("Segunda Gleba 19010", String.Join("|", JArray.Parse(api.Postar("Terreno/ConsultarPropostaTerrenoPorChave", chave(2)))(0)("OfertaTerreno").Skip(1).Select(Function(l) $"{l("Proposta_Of")} {l("Descricao_Terr")}")))
        Dim info = JObject.Parse(api.Postar("Terreno/ConsultarInfoPropostaTerrenoPorChave", chave(2)))
        Assert.Equal("Segunda 120", $"{info("proposta_of")} {info("valormetro_of")}")

        Assert.Equal("true", excluir(2))
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM OfertaTerreno WHERE CodTerr_Of = 'T19010'")))
        api.Executar("UPDATE OfertaTerreno SET Aprovado_Of = 1 WHERE CodTerr_Of = 'T19010' AND Num_Of = 1")
        Assert.Equal("false true", api.Postar("Terreno/ValidarPropostaAprovada", chave(0)) & " " & api.Postar("Terreno/ValidarPropostaAprovada", chave(1)))
        Assert.Equal("false", excluir(1))
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM OfertaTerreno WHERE CodTerr_Of = 'T19010'")))
    End Sub

    ''' <summary>A plot's linked files are those under "TERRENO " and its code, in the order of their paths.</summary>
    <Fact>
    Public Sub ArquivosVinculadosAoTerrenoPeloCaminho()
        api.Executar("INSERT INTO ArquivoVinculado (Identificador_arq, Caminho_arq, UsrCad_arq, Origem_arq) VALUES ('TERRENO T19020', '\b19020.pdf', 'U19020', 1), " &
            "('TERRENO T19020', '\a19020.jpg', 'U19020', 1), ('TERRENO T19021', '\c19021.jpg', 'U19020', 1)")

        Assert.Equal("\a19020.jpg|\b19020.pdf", String.Join("|", JArray.Parse(api.Postar("Terreno/ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr", "{""codigo_terreno"":""T19020""}"))(0)("Terreno").Skip(1).
            Select(Function(l) CStr(l("Caminho_arq")))))
    End Sub

    ''' <summary>
    ''' A proposal with no description is not saved, nor a new one while the plot has an approved proposal: the answer keeps
    ''' the number sent (0) and the plot keeps only the approved one.
    ''' </summary>
    <Fact>
    Public Sub PropostaSemDescricaoOuComOutraAprovadaNaoEGravada()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31630, 'Ofertante 31630')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T31630', 'Gleba 31630')")
        Dim gravar = Function(descricao As String) api.Postar("Terreno/GravarPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T31630"",""num_of"":0,""codofertante_of"":31630," &
            """valormetro_of"":120,""proposta_of"":""" & descricao & """,""aprovado_of"":0,""tipoproposta_of"":0,""valorproposta_of"":240000},""usuario_logado"":""TESTES""}")

        Assert.Equal("0", gravar(""))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM OfertaTerreno WHERE CodTerr_Of = 'T31630'")))
        api.Executar("INSERT INTO OfertaTerreno (CodTerr_Of, Num_Of, CodOfertante_Of, Proposta_Of, TipoProposta_Of, ValorMetro_Of, Aprovado_Of) VALUES ('T31630', 1, 31630, 'Aprovada', 0, 100, 1)")
        Assert.Equal("0", gravar("Outra 31630"))
        Assert.Equal("Aprovada", CStr(api.Executar("SELECT Proposta_Of FROM OfertaTerreno WHERE CodTerr_Of = 'T31630'")))
    End Sub

    ''' <summary>
    ''' A plot saved from the web with no code gets the next number of the plots' counter, past one whose code a stored
    ''' plot uses; with a prefix set, the prefix and the next number of the prefix's own counter. The answer gives the code.
    ''' </summary>
    <Fact>
    Public Sub TerrenoSemCodigoRecebeOProximoNumeroLivreAposOPrefixo()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31810, 'Corretor 31810')")
        api.Executar("DELETE FROM NumControl WHERE Chave_Nc = 'TERRENOWEB'")
        api.Executar("INSERT INTO NumControl (Chave_Nc, UltimoNum_Nc) VALUES ('TERRENOWEB', 31810), ('TERRENOWEBL31', 7)")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('31811', 'Gleba manual'), ('L318', 'Gleba manual')")
        Dim gravar = Function() api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":"""",""desc_terreno"":""Gleba web"",""descdetalhada_terreno"":""Perto da via"",""area_total"":1000,""area_app"":100," &
            """qtde_lote"":4,""valormedio_lote"":50000,""cod_responsavel"":31810,""coordenadas"":[]}")

        Assert.Equal("""31812""", gravar())
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WTxtPrefixoGerCodigoTerrenoWeb', 'L31')")
        Try
            Assert.Equal("""L319""", gravar())
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WTxtPrefixoGerCodigoTerrenoWeb'")
        End Try
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Terreno WHERE Codigo_Terr IN ('31812', 'L319') AND Descricao_Terr = 'Gleba web'")))
    End Sub

    ''' <summary>
    ''' A proposal saved approved gives the plot the active general stage of type 5 as its automatic stage; saved again not
    ''' approved, the plot's automatic stage of type 5 is removed.
    ''' </summary>
    <Fact>
    Public Sub PropostaAprovadaDaOEstagioAutomaticoQueADesaprovacaoRemove()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31990, 'Ofertante 31990')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T31990', 'Gleba 31990')")
        api.Executar("INSERT INTO EstagioGeralTerreno (Codigo_EstGTerr, Descricao_EstGTerr, AtInat_EstGTerr, Tipo_EstGTerr) VALUES ('E31990', 'Proposta aprovada', 0, 5)")
        Dim gravar = Function(num As Integer, aprovado As Integer) CInt(api.Postar("Terreno/GravarPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T31990"",""num_of"":" & num & ",""codofertante_of"":31990," &
            """valormetro_of"":120,""proposta_of"":""Proposta 31990"",""aprovado_of"":" & aprovado & ",""tipoproposta_of"":0,""valorproposta_of"":240000},""usuario_logado"":""TESTES""}"))
        Try
            Dim numero = gravar(0, 1)
            Assert.Equal("E31990 5", CStr(api.Executar("SELECT CodEstagio_EstTerr + ' ' + CAST(Tipo_EstTerr AS VARCHAR(3)) FROM EstagioTerreno WHERE CodTerr_EstTerr = 'T31990'")))
            gravar(numero, 0)
            Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM EstagioTerreno WHERE CodTerr_EstTerr = 'T31990'")))
        Finally
            api.Executar("DELETE FROM EstagioGeralTerreno WHERE Codigo_EstGTerr = 'E31990'")
        End Try
    End Sub

    ''' <summary>A plot's proposal with no value per square metre is not saved, as one with no description or total value.</summary>
    <Fact>
    Public Sub PropostaSemValorDoMetroQuadradoNaoEGravada()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (50050, 'Ofertante 50050')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr) VALUES ('T50050', 'Gleba 50050')")

        Assert.Equal("0", api.Postar("Terreno/GravarPropostaDoTerreno", "{""info_proposta"":{""codterr_of"":""T50050"",""num_of"":0,""codofertante_of"":50050," &
            """valormetro_of"":0,""proposta_of"":""Sem metro"",""aprovado_of"":0,""tipoproposta_of"":0,""valorproposta_of"":240000},""usuario_logado"":""TESTES""}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM OfertaTerreno WHERE CodTerr_Of = 'T50050'")))
    End Sub

    ''' <summary>
    ''' A stored plot saved again under its code is changed in place: its description and areas are the ones sent, its saldo and
    ''' VGV computed again, its boundary points replaced, and who created it and when kept; another plot stays as it was.
    ''' </summary>
    <Fact>
    Public Sub TerrenoGravadoDeNovoEAlteradoNoLugar()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr, Area_Terr, AreaSaldo_Terr, UsrCad_Terr, DataCad_Terr) VALUES " &
            "('T25640', 'Gleba 25640', 1000, 1000, 'ANA', '2024-01-01'), ('T25641', 'Gleba 25641', 2000, 2000, 'ANA', '2024-01-02')")
        api.Executar("INSERT INTO CoordenadasTerreno (Codigo_CoorTerr, NumSeq_CoorTerr, Latitude_CoorTerr, Longitude_CoorTerr) VALUES ('T25640', 1, '-16.1', '-49.1'), ('T25641', 1, '-16.3', '-49.3')")

        Assert.Equal("""T25640""", api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""T25640"",""desc_terreno"":""Gleba nova 25640"",""descdetalhada_terreno"":""Perto do rio""," &
            """area_total"":3000,""area_app"":500,""qtde_lote"":10,""valormedio_lote"":20000,""coordenadas"":[[""-17.2"",""-50.2""],[""-17.3"",""-50.3""]]}"))

        Assert.Equal("Gleba nova 25640 2500 200000 ANA 2024-01-01", CStr(api.Executar("SELECT Descricao_Terr + ' ' + CAST(CAST(AreaSaldo_Terr AS INT) AS VARCHAR(10)) + ' ' + CAST(CAST(ValorVGV_Terr AS INT) AS VARCHAR(10)) + ' ' + " &
            "UsrCad_Terr + ' ' + CONVERT(VARCHAR(10), DataCad_Terr, 120) FROM Terreno WHERE Codigo_Terr = 'T25640'")))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM CoordenadasTerreno WHERE Codigo_CoorTerr = 'T25640' AND Latitude_CoorTerr IN ('-17.2', '-17.3')")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CoordenadasTerreno WHERE Codigo_CoorTerr = 'T25640' AND Latitude_CoorTerr = '-16.1'")))
        Assert.Equal("Gleba 25641 2000 ANA -16.3", CStr(api.Executar("SELECT Descricao_Terr + ' ' + CAST(CAST(AreaSaldo_Terr AS INT) AS VARCHAR(10)) + ' ' + UsrCad_Terr + ' ' + " &
            "(SELECT Latitude_CoorTerr FROM CoordenadasTerreno WHERE Codigo_CoorTerr = 'T25641') FROM Terreno WHERE Codigo_Terr = 'T25641'")))
    End Sub

    ''' <summary>A plot saved again by a user who may not alter plots keeps its boundary points, as it keeps its other data.</summary>
    <Fact>
    Public Sub TerrenoSemPermissaoDeAlteracaoMantemSuasCoordenadas()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr, Area_Terr, AreaSaldo_Terr) VALUES ('T67000', 'Gleba 67000', 1000, 1000)")
        api.Executar("INSERT INTO CoordenadasTerreno (Codigo_CoorTerr, NumSeq_CoorTerr, Latitude_CoorTerr, Longitude_CoorTerr) VALUES ('T67000', 1, '-16.1', '-49.1')")
        api.Executar("UPDATE UsrProg SET Atrib_up = 110 WHERE User_up = 'TESTES' AND Prog_up = 'VBTERRENO'")
        Try
            api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""T67000"",""desc_terreno"":""Gleba 67000"",""descdetalhada_terreno"":""Perto do rio""," &
                """area_total"":1000,""coordenadas"":[[""-17.2"",""-50.2""]]}")
        Finally
            api.Executar("UPDATE UsrProg SET Atrib_up = 126 WHERE User_up = 'TESTES' AND Prog_up = 'VBTERRENO'")
        End Try

        Assert.Equal("-16.1 -49.1", CStr(api.Executar("SELECT Latitude_CoorTerr + ' ' + Longitude_CoorTerr FROM CoordenadasTerreno WHERE Codigo_CoorTerr = 'T67000'")))
    End Sub

    ''' <summary>
    ''' A stored plot with no workflow link, saved again with its category cleared and a link number sent that is another
    ''' plot's, gets no link and leaves that other plot's link in place: only a link the plot holds is its own to remove.
    ''' </summary>
    <Fact>
    Public Sub TerrenoSemVinculoDeWorkflowNaoApagaOVinculoEnviado()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr, Area_Terr, AreaSaldo_Terr, CodCateg_Terr, UsrCad_Terr, DataCad_Terr) VALUES ('T16600', 'Gleba 16600', 1000, 1000, 'C16600', 'ANA', '2024-01-01')")
        api.Executar("INSERT INTO Terreno (Codigo_Terr, Descricao_Terr, Area_Terr, AreaSaldo_Terr, Numvtwf_Terr) VALUES ('T16601', 'Gleba 16601', 1000, 1000, 16600)")
        api.Executar("INSERT INTO VinculoTabelaWorkFlow (Num_vtwf, Tipo_vtwf) VALUES (16600, 0)")

        api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""T16600"",""desc_terreno"":""Gleba 16600"",""descdetalhada_terreno"":""Perto do rio""," &
            """area_total"":1000,""numvt_wf"":16600,""codigo_categ"":"""",""coordenadas"":[]}")

        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM VinculoTabelaWorkFlow WHERE Num_vtwf = 16600")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Terreno WHERE Codigo_Terr = 'T16600' AND Numvtwf_Terr IS NULL AND CodCateg_Terr IS NULL")))
    End Sub

    ''' <summary>A new plot in a category with a workflow whose step has mail, saved with external mail on, mails the step's pendency to its responsible, from the saving user's account.</summary>
    <Fact>
    Public Sub TerrenoComFluxoEnviaEmailDoPasso()
        api.Permitir("VBTERRENO")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('tr66060', 'Passo 66060', 'tr66060@example.com', 0, 0)")
        api.CategoriaComFluxo("TR66060", 6606, "tr66060", True)
        api.ContaDeEmail(ApiFixture.Usuario)

        api.ComEmailExterno(Sub() api.Postar("Terreno/GravarTerreno", "{""login_usuario"":""TESTES"",""cod_terreno"":""T66060"",""desc_terreno"":""Gleba 66060"",""descdetalhada_terreno"":""Perto do rio""," &
            """area_total"":1000,""codigo_categ"":""TR66060"",""coordenadas"":[]}"))
        api.AssertEmailExterno("tr66060@example.com", "T66060")
    End Sub
End Class
