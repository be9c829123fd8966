Imports System.Net

<Collection("Api")>
Public Class ComposicoesTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An input put into a composition is stored with its coefficient, price and the input's default unit.</summary>
    <Fact>
    Public Sub InsumoNaComposicaoComAUnidadePadrao()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp) VALUES ('C7001', 'Alvenaria 7001', 'M2', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I7001', 'Tijolo 7001')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I7001', 'MIL', 1), ('I7001', 'UN', 0)")

        api.Postar("Composicoes/InserirInsumoComposicoesGeral", "{""codComposicao"":""C7001"",""codInsumo"":""I7001"",""tipoItem"":0,""coeficiente"":0.035,""preco"":420}")

        Assert.Equal("MIL 0.035 420", String.Join(" ", From coluna In {"Unid_cins", "CAST(Coef_cins AS FLOAT)", "CAST(Preco_cins AS FLOAT)"}
                                                      Select Convert.ToString(api.Executar($"SELECT {coluna} FROM CompInsGeral WHERE Comp_cins = 'C7001' AND Ins_cins = 'I7001'"), Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ''' <summary>An input of a composition gets the coefficient and price sent; one of a confirmed (1) composition is refused.</summary>
    <Fact>
    Public Sub InsumoDaComposicaoAlteradoSoSeElaNaoEstiverConfirmada()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp) VALUES ('C11050', 'Reboco 11050', 'M2', 0), ('C11051', 'Reboco 11051', 'M2', 1)")
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C11050', 'I11050', 1, 10, 'SC'), ('C11051', 'I11050', 1, 10, 'SC')")
        Dim alterar = Function(composicao As String) api.Cliente.PostAsync("api/v1/Composicoes/AlterarInsumoComposicoesGeral", New StringContent(
            "{""codComposicao"":""" & composicao & """,""codInsumo"":""I11050"",""coeficiente"":0.5,""preco"":32}", Text.Encoding.UTF8, "application/json")).Result.StatusCode

        Assert.Equal(HttpStatusCode.OK, alterar("C11050"))
        Assert.Equal(HttpStatusCode.BadRequest, alterar("C11051"))

        Assert.Equal("0.5 32", Convert.ToString(api.Executar("SELECT CAST(Coef_cins AS FLOAT) FROM CompInsGeral WHERE Comp_cins = 'C11050'"), Globalization.CultureInfo.InvariantCulture) & " " &
            Convert.ToString(api.Executar("SELECT CAST(Preco_cins AS FLOAT) FROM CompInsGeral WHERE Comp_cins = 'C11050'"), Globalization.CultureInfo.InvariantCulture))
        Assert.Equal(10, CInt(api.Executar("SELECT Preco_cins FROM CompInsGeral WHERE Comp_cins = 'C11051'")))
    End Sub

    ''' <summary>An input put into a heavy-work composition keeps its productive and unproductive coefficients and DMT; altering it changes them.</summary>
    <Fact>
    Public Sub InsumoNaComposicaoPesadaInseridoEAlterado()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp, CivilPes_comp) VALUES ('C11052', 'Escavacao 11052', 'M3', 0, 1)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Tipo_ins, Encargo_ins) VALUES ('I11052', 'Caminhao 11052', 5, 0)")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I11052', 'H', 1)")
        Dim pesada = Function(coefProd As String) "{""codComposicao"":""C11052"",""codInsumo"":""I11052"",""tipoItem"":0,""coeficiente"":1,""preco"":250," &
            """coefProd"":" & coefProd & ",""coefImProd"":0.2,""dMT"":5}"
        Dim valores = Function() String.Join(" ", From coluna In {"CoefProd_cins", "CoefImProd_cins", "DMT_cins"}
                                                   Select Convert.ToString(api.Executar($"SELECT CAST({coluna} AS FLOAT) FROM CompInsGeral WHERE Comp_cins = 'C11052' AND Ins_cins = 'I11052'"), Globalization.CultureInfo.InvariantCulture))

        api.Postar("Composicoes/InserirInsumoComposicoesGeralPesada", pesada("0.5"))
        Assert.Equal("0.5 0.2 5", valores())

        api.Postar("Composicoes/AlterarInsumoComposicoesGeralPesada", pesada("0.7"))
        Assert.Equal("0.7 0.2 5", valores())
    End Sub

    ''' <summary>
    ''' An input put through the heavy-work route into a civil composition is stored without the heavy-work productive and
    ''' unproductive coefficients and DMT sent (the validation clears them for anything but a heavy composition's input).
    ''' </summary>
    <Fact>
    Public Sub InsumoPelaRotaPesadaNaComposicaoCivilFicaSemCoeficientesPesados()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp, CivilPes_comp) VALUES ('C50040', 'Muro 50040', 'M2', 0, 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Tipo_ins, Encargo_ins) VALUES ('I50040', 'Caminhao 50040', 5, 0)")

        api.Postar("Composicoes/InserirInsumoComposicoesGeralPesada", "{""codComposicao"":""C50040"",""codInsumo"":""I50040"",""tipoItem"":0,""coeficiente"":1,""preco"":250,""coefProd"":0.5,""coefImProd"":0.2,""dMT"":5}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CompInsGeral WHERE Comp_cins = 'C50040' AND (CoefProd_cins <> 0 OR CoefImProd_cins <> 0 OR DMT_cins <> 0)")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CompInsGeral WHERE Comp_cins = 'C50040'")))
    End Sub

    ''' <summary>
    ''' Compositions updated in a batch get the description and the cost type sent (upper-cased), also one sent with its code in
    ''' other letters than stored (c23910 for C23910), as the code is looked up; a code sent twice, also in other letters, is
    ''' refused and neither copy is written.
    ''' </summary>
    <Fact>
    Public Sub ComposicoesAtualizadasEmLoteMenosAsRepetidas()
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C16001', 'Pintura 16001', 'M2', 'D', 0), ('C16002', 'Forro 16002', 'M2', 'D', 0), ('C23910', 'Chapisco 23910', 'M2', 'D', 0)")
        Dim atualizar = Function(composicoes As String) api.Cliente.PostAsync("api/v1/Composicoes/AtualizarComposicoes", New StringContent(
            "{""listaComposicoesAtualizar"":[" & composicoes & "]}", Text.Encoding.UTF8, "application/json")).Result.StatusCode

        Assert.Equal(HttpStatusCode.OK, atualizar("{""codigo"":""C16001"",""descricao"":""Pintura acrilica 16001"",""tipoCusto"":""i""},{""codigo"":""c23910"",""descricao"":""Chapisco rolado 23910""}"))
        Assert.Equal("Pintura acrilica 16001 I", api.Executar("SELECT Descr_comp + ' ' + Custo_comp FROM Composicoes WHERE Cod_comp = 'C16001'"))
        Assert.Equal("Chapisco rolado 23910", api.Executar("SELECT Descr_comp FROM Composicoes WHERE Cod_comp = 'C23910'"))

        Assert.Equal(HttpStatusCode.BadRequest, atualizar("{""codigo"":""C16002"",""descricao"":""Forro A""},{""codigo"":""C16002"",""descricao"":""Forro B""}"))
        Assert.Equal("Forro 16002", api.Executar("SELECT Descr_comp FROM Composicoes WHERE Cod_comp = 'C16002'"))
        Assert.Equal(HttpStatusCode.BadRequest, atualizar("{""codigo"":""C16002"",""descricao"":""Forro A""},{""codigo"":""c16002"",""descricao"":""Forro B""}"))
        Assert.Equal("Forro 16002", api.Executar("SELECT Descr_comp FROM Composicoes WHERE Cod_comp = 'C16002'"))
    End Sub

    ''' <summary>The inputs of a composition with their coefficients; those of another composition are left out.</summary>
    <Fact>
    Public Sub InsumosDaComposicaoComSeusCoeficientes()
        api.Executar("INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Preco_cins, Unid_cins) VALUES ('C16004', 'I16001', 2, 10, 'SC'), ('C16004', 'I16002', 0.5, 4, 'KG'), ('C16005', 'I16003', 1, 1, 'UN')")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Composicoes/ConsultarInsumosDaComposicao", "{""codigo"":""C16004""}")).Skip(1)
        Assert.Equal({"I16001 2", "I16002 0.5"}, linhas.Select(Function(l) $"{l("Ins_cins")} {CDbl(l("Coef_cins")).ToString(Globalization.CultureInfo.InvariantCulture)}").OrderBy(Function(t) t))
    End Sub

    ''' <summary>Stores compositions with every column the routes' answer model reads.</summary>
    Private Sub InserirComposicoes(ParamArray composicoes As String())
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, Status_comp, CivilPes_comp, DataCad_comp, DataAlt_comp, Anexos_Comp, NumApi_comp, NumCsf_comp) VALUES " &
                     String.Join(", ", composicoes.Select(Function(c) $"({c}, 'M2', 1, 'D', 0, 0, '2026-01-05', '2026-02-05', 0, 0, 0)")))
    End Sub

    ''' <summary>The compositions that a free filter on the compositions' columns picks, with the name of the user who last changed them.</summary>
    <Fact>
    Public Sub ComposicoesPeloFiltroLivre()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U23001', 'Ana 23001')")
        InserirComposicoes("'C23001', 'Muro 23001'", "'C23002', 'Muro 23002'")
        api.Executar("UPDATE Composicoes SET UsrAlt_comp = 'U23001' WHERE Cod_comp = 'C23001'")

        Dim composicoes = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Composicoes/ConsultarComposicoesComFiltroLivre", "{""filtro"":""UsrAlt_comp = 'U23001'""}"))
        Assert.Equal({"C23001 Ana 23001"}, composicoes.Select(Function(c) $"{c("Cod_comp")} {c("nomeUsuarioAlterou")}"))
    End Sub

    ''' <summary>A composition read by its code.</summary>
    <Fact>
    Public Sub ComposicaoPorChave()
        InserirComposicoes("'C23011', 'Laje 23011'", "'C23012', 'Laje 23012'")

        Dim composicoes = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Composicoes/ConsultarComposicoesPorChave", "{""codigo"":""C23012""}")).Skip(1)
        Assert.Equal({"C23012 Laje 23012"}, composicoes.Select(Function(c) $"{c("Cod_comp")} {c("Descr_comp")}"))
    End Sub

    ''' <summary>
    ''' The compositions whose description holds the word sent, also at its start; a description of several words is searched
    ''' word by word, in order, anything between them ('viga 6701' finds 'Viga de concreto 6701'), as the route's remarks give
    ''' it, and a description holding only one of the words is left out.
    ''' </summary>
    <Fact>
    Public Sub ComposicoesPorPalavraDaDescricao()
        InserirComposicoes("'C23021', 'Muro de arrimo 23021'", "'C23022', 'Muro de divisa 23022'", "'C23023', 'Arrimo 23023'", "'C6701', 'Viga de concreto 6701'", "'C6702', 'Viga 6702 de concreto'")
        Dim codigos = Function(descricao As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Composicoes/ConsultarComposicoesPorDescricao", "{""descricao"":""" & descricao & """}")).Skip(1).
            Select(Function(c) CStr(c("Cod_comp"))).OrderBy(Function(c) c)

        Assert.Equal({"C23021", "C23023"}, codigos("arrimo"))
        Assert.Equal({"C6701"}, codigos("viga 6701"))
    End Sub

    ''' <summary>Every composition stored comes back.</summary>
    <Fact>
    Public Sub TodasAsComposicoes()
        InserirComposicoes("'C23031', 'Forro 23031'", "'C23032', 'Rodape 23032'")

        Dim composicoes = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Composicoes/ConsultarTodasComposicoes", ""))(0)("Composicoes").Skip(1)
        Assert.Equal(CInt(api.Executar("SELECT COUNT(*) FROM Composicoes")), composicoes.Count)
        Assert.Subset(composicoes.Select(Function(c) CStr(c("Cod_comp"))).ToHashSet(), New HashSet(Of String) From {"C23031", "C23032"})
    End Sub

    ''' <summary>
    ''' In a batch update, a composition not registered and one given an inactive unit are refused, each named with its reason,
    ''' while the valid one beside them is saved.
    ''' </summary>
    <Fact>
    Public Sub ComposicaoInexistenteOuComUnidadeInativaRecusadaNoLoteEAValidaGravada()
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('U3102', 'Inativa 31020', 1)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C31020', 'Reboco 31020', 'M2', 'D', 0), ('C31021', 'Piso 31021', 'M2', 'D', 0)")
        Dim resposta = api.Cliente.PostAsync("api/v1/Composicoes/AtualizarComposicoes", New StringContent("{""listaComposicoesAtualizar"":[{""codigo"":""C31020"",""descricao"":""Reboco novo 31020""}," &
            "{""codigo"":""C31099"",""descricao"":""Nova 31099""},{""codigo"":""C31021"",""unidade"":""U3102""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Dim texto = resposta.Content.ReadAsStringAsync().Result
        Assert.Contains("O código 'C31099' não existe no cadastro de composições.", texto)
        Assert.Contains("A unidade 'U3102' está inativa no cadastro de unidades.", texto)
        Assert.Equal("Reboco novo 31020|M2", api.Executar("SELECT Descr_comp + '|' + (SELECT Unid_comp FROM Composicoes WHERE Cod_comp = 'C31021') FROM Composicoes WHERE Cod_comp = 'C31020'"))
    End Sub

    ''' <summary>
    ''' A batch update logs each composition it changes in one event of the batch (field, former and new value); a composition
    ''' sent with the values it holds is left out of the log.
    ''' </summary>
    <Fact>
    Public Sub AtualizacaoEmLoteRegistraNoEventoSoAsComposicoesAlteradas()
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Custo_comp, Status_comp) VALUES ('C31090', 'Reboco 31090', 'M2', 'D', 0), ('C31091', 'Piso 31091', 'M2', 'D', 0)")
        api.Postar("Composicoes/AtualizarComposicoes", "{""listaComposicoesAtualizar"":[{""codigo"":""C31090"",""descricao"":""Reboco novo 31090""},{""codigo"":""C31091"",""descricao"":""Piso 31091""}]}")

        Dim evento = CStr(api.Executar("SELECT Objeto_ev + '|' + Evento_ev + '|' + Descricao_ev FROM Eventos WHERE Chave_ev = 'Composições Em Massa' AND Descricao_ev LIKE '%C31090%'"))
        Assert.StartsWith("Composições|Alteração|", evento)
        Assert.Contains($"Campo alterado: Descrição{vbLf}Valor anterior: Reboco 31090{vbLf}Valor atual: Reboco novo 31090", evento.Replace(vbCr, ""))
        Assert.DoesNotContain("C31091", evento)
    End Sub

    ''' <summary>A composition put in alone is stored for the signed-in user, who may change compositions (OBCOMGER).</summary>
    <Fact>
    Public Sub ComposicaoInseridaPeloUsuarioLogado()
        api.Permitir("OBCOMGER")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un, AtInat_Un) VALUES ('U9102', 'Metro quadrado', 0)")

        api.Postar("Composicoes/InserirComposicoes", "{""codigo"":""C99102"",""descricao"":""Piso 99102"",""unidade"":""U9102"",""tipoCusto"":""D"",""prodEquipe"":1,""civilPes"":0}")

        Assert.Equal("Piso 99102", api.Executar("SELECT Descr_comp FROM Composicoes WHERE Cod_comp = 'C99102'"))
    End Sub
End Class
