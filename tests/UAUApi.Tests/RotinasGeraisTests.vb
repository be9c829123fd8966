Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RotinasGeraisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The products a company has units of (the query takes the company as a parameter).</summary>
    <Fact>
    Public Sub ProdutosDaEmpresaSaoOsDeSuasUnidades()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (30, 'Trinta'), (31, 'Trinta e um')")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (30, 'Loja'), (31, 'Sala')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (30, 'R1', 30, 1), (30, 'R1', 30, 2), (31, 'R2', 31, 1)")

        Dim linhas = JArray.Parse(api.Postar("RotinasGerais/BuscaProdutos", "{""empresa"": 30}"))(0)("Table").Skip(1)
        Assert.Equal({"30 Loja"}, linhas.Select(Function(l) $"{l("NumProd_psc")} {l("Descricao_psc")}"))
    End Sub

    ''' <summary>
    ''' A general query saved with numeric parameters (written &lt;codigo&gt; and &lt;codigofinal&gt; in its SQL) answers with
    ''' the rows of the values the parameters are given when it runs, each the value sent after its own name, even when
    ''' another parameter's name begins with it and is sent first.
    ''' </summary>
    <Fact>
    Public Sub ConsultaGeralGravadaRodaComOValorDoParametro()
        api.Permitir("GECONSGER")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (20200, 'Pessoa 20200'), (20201, 'Pessoa 20201'), (20202, 'Pessoa 20202')")
        Dim numero = api.Postar("RotinasGerais/InserirConsultaGeral", "{""ClausulaSql"":""SELECT Nome_pes FROM Pessoas WHERE Cod_pes BETWEEN <codigo> AND <codigofinal> ORDER BY Cod_pes""," &
            """Descricao"":""Pessoas 20200"",""CodigoPasta"":""01"",""Status"":0,""Parametros"":[" &
            "{""Parametro"":""codigo"",""Descricao"":""Código inicial"",""Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}," &
            "{""Parametro"":""codigofinal"",""Descricao"":""Código final"",""Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}]}")
        Dim linhas = JArray.Parse(api.Postar("RotinasGerais/ExecutarConsultaGeral", $"{{""Id"":{numero},""Personalizado"":1,""Parameters"":[""codigofinal"",""20202"",""codigo"",""20200""]}}"))
        Assert.Equal({"Pessoa 20200", "Pessoa 20201", "Pessoa 20202"}, linhas.Select(Function(l) CStr(l("Nome_pes"))))
    End Sub

    Private Function Tabela(rota As String, json As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(api.Postar("RotinasGerais/" & rota, json))(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' A company's sale CAP settings, each with the CAPs of its items (wcapvenda0 the principal, wcapvenda2 the correction);
    ''' a company that does not exist is refused.
    ''' </summary>
    <Fact>
    Public Sub CapsDeVendaDaEmpresaPorConfiguracao()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (20060, 'Emp 20060')")
        api.Executar("INSERT INTO CAP (Codigo_cger, Desc_cger) VALUES ('CAP20060', 'Principal'), ('CAP20061', 'Correcao')")
        api.Executar("INSERT INTO ConfigCapVendaEmpresa (Empresa_ccve, Num_ccve, Descr_ccve, Padrao_ccve, TipoPar_ccve) VALUES (20060, 1, 'Padrao 20060', 1, 'P')")
        api.Executar("INSERT INTO CapVendaEmpresa (Empresa_cve, NumCcve_cve, Configuracao_cve, CAP_cve) VALUES (20060, 1, 'wcapvenda0', 'CAP20060'), (20060, 1, 'wcapvenda2', 'CAP20061')")

        Dim configuracoes = JArray.Parse(api.Postar("RotinasGerais/BuscaCAPVendaEmpresa", "{""CodigoEmpresa"":20060}"))
        Assert.Equal({"20060 1 Padrao 20060 True P CAP20060 CAP20061 "}, configuracoes.Select(Function(c) $"{c("codigoEmpresa")} {c("codigoConfig")} {c("descricaoConfigCAP")} {c("padrao")} {c("tipoParcelaPadrao")} " &
            $"{c("CAPS")("principal")} {c("CAPS")("correcao")} {c("CAPS")("desconto")}"))

        Dim inexistente = api.Cliente.PostAsync("api/v1/RotinasGerais/BuscaCAPVendaEmpresa", New StringContent("{""CodigoEmpresa"":20069}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("A empresa inserida não existe.", inexistente.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' The product categories, purchase purposes, adjustment indexes, due-date types and advertising means answer only the active
    ''' ones (a due-date type of frequency 4 is left out too).
    ''' </summary>
    <Fact>
    Public Sub DadosBasicosSoOsAtivos()
        api.Executar("INSERT INTO CategoriasDeProduto (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('C2070', 'Ativa', 0), ('C2071', 'Inativa', 1)")
        api.Executar("INSERT INTO Finalidade (Num_fin, Descr_fin, AtInat_fin) VALUES (20700, 'Ativa', 0), (20701, 'Inativa', 1)")
        api.Executar("INSERT INTO Indices (Cod_idx, Descr_idx, Tipo_idx, AtInat_idx) VALUES ('I2070', 'Ativo', 1, 0), ('I2071', 'Inativo', 1, 1)")
        api.Executar("INSERT INTO TipoVenc (Cod_tv, Descr_tv, Freq_tv, AtInat_tv) VALUES ('T2070', 'Ativo', 1, 0), ('T2071', 'Inativo', 1, 1), ('T2072', 'Frequencia 4', 4, 0)")
        api.Executar("INSERT INTO Divulgacao (Cod_dvg, Descr_dvg, AtInat_dvg) VALUES (20700, 'Ativo', 0), (20701, 'Inativo', 1)")
        Dim meus = {"C2070", "C2071", "20700", "20701", "I2070", "I2071", "T2070", "T2071", "T2072"}
        Dim codigos = Function(rota As String) JArray.Parse(api.Postar("RotinasGerais/" & rota, "{}")).Select(Function(l) CStr(l("Codigo"))).Where(Function(c) meus.Contains(c))

        Assert.Equal({"C2070"}, codigos("BuscarCategoriasDeProduto"))
        Assert.Equal({"20700"}, codigos("BuscarFinalidadesDeCompra"))
        Assert.Equal({"I2070"}, codigos("BuscarIndicesDeReajuste"))
        Assert.Equal({"T2070"}, codigos("BuscarTiposDeVencimento"))
        Assert.Equal({"20700"}, codigos("BuscarVeiculosDeDivulgacao"))
    End Sub

    ''' <summary>A company's general fields, and the fields of one of its products in their order.</summary>
    <Fact>
    Public Sub CamposGeraisEDoProdutoDaEmpresa()
        api.Executar("INSERT INTO CampoGeral (Empresa_cpg, Campo_cpg, Desc_cpg) VALUES (20080, 'Cor', 'Cor 20080'), (20081, 'Piso', 'Piso 20081')")
        api.Executar("INSERT INTO CampoPer (Empresa_cper, NumProd_cper, Campo_cper, Desc_cper, Ordem_cper) VALUES (20080, 20080, 'Vaga', 'Vaga', 2), (20080, 20080, 'Andar', 'Andar', 1), (20080, 20081, 'Bloco', 'Bloco', 1)")

        Assert.Equal({"Cor Cor 20080"}, Tabela("BuscaCamposGerais", "{""cod_empresa"":""20080""}").Select(Function(c) $"{c("Campo")} {c("Descricao")}"))
        Assert.Equal({"Andar", "Vaga"}, Tabela("BuscaCamposPerson", "{""empresa"":""20080"",""produto"":""20080""}").Select(Function(c) CStr(c("Campo"))))
    End Sub

    ''' <summary>The signed-in user's companies, by name, and its works of a company that hold units of a product.</summary>
    <Fact>
    Public Sub EmpresasEObrasComUnidadesDoLoginDaApi()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (20090, 'Zeta 20090'), (20091, 'Alfa 20091')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (20090, 'W2090', 'Torre 20090'), (20090, 'W2091', 'Casa 20090')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('TESTES', 20090, 'W2090'), ('TESTES', 20090, 'W2091'), ('TESTES', 20091, 'W2092')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (20090, 'W2090', 20090, 1), (20090, 'W2090', 20090, 2), (20090, 'W2091', 20091, 1)")

        Assert.Equal({"20091 Alfa 20091", "20090 Zeta 20090"}, Tabela("BuscaEmpresa", "{}").Select(Function(e) $"{e("Codigo")} {e("Descricao")}").Where(Function(e) e.StartsWith("2009")))
        Assert.Equal({"W2090 Torre 20090"}, Tabela("BuscaObra", "{""empresa"":""20090"",""produto"":""20090""}").Select(Function(o) $"{o("Obra")} {o("Descr_obr")}"))
    End Sub

    ''' <summary>A saved general query's parameters, with their type told by name.</summary>
    <Fact>
    Public Sub ParametrosDaConsultaGeralGravada()
        api.Permitir("GECONSGER")
        Dim numero = api.Postar("RotinasGerais/InserirConsultaGeral", "{""ClausulaSql"":""SELECT Cod_pes FROM Pessoas WHERE Cod_pes = <codigo>"",""Descricao"":""Pessoa 20100""," &
            """CodigoPasta"":""01"",""Status"":0,""Parametros"":[{""Parametro"":""codigo"",""Descricao"":""Código 20100"",""Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}]}")

        Dim parametros = JArray.Parse(api.Postar("RotinasGerais/ConsultarParamConsultaGeral", $"{{""Id"":{numero},""Personalizado"":1}}"))
        Assert.Equal({"codigo Código 20100 3 - Numerico"}, parametros.Select(Function(p) $"{p("Parametro")} {p("Descricao")} {p("Tipo")}"))
    End Sub

    ''' <summary>
    ''' A general query with a date parameter is saved when the parameter's value is a date written year first (2024-03-15),
    ''' as it is when written day first (15/03/2024).
    ''' </summary>
    <Fact>
    Public Sub ConsultaGeralComParametroDeDataEscritaComAnoPrimeiro()
        api.Permitir("GECONSGER")
        For Each valor In {"15/03/2024", "2024-03-15"}
            Dim resposta = api.Cliente.PostAsync("api/v1/RotinasGerais/InserirConsultaGeral", New StringContent("{""ClausulaSql"":""SELECT Nome_pes FROM Pessoas WHERE Dtcad_pes >= <data>""," &
                $"""Descricao"":""Pessoas 44000 {valor}"",""CodigoPasta"":""01"",""Status"":0,""Parametros"":[{{""Parametro"":""data"",""Descricao"":""Data"",""Tipo"":2,""Origem"":0," &
                $"""Restrito"":0,""MultiSelecao"":0,""Valor"":""{valor}""}}]}}", Text.Encoding.UTF8, "application/json")).Result

            Assert.True(resposta.IsSuccessStatusCode, valor & ": " & resposta.Content.ReadAsStringAsync().Result)
            Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM ConsultaGeral WHERE Descr_cgr = 'Pessoas 44000 {valor}'")))
        Next
    End Sub

    ''' <summary>A saved general query is not run without its parameter's value, nor with a value that carries a command (which is not run).</summary>
    <Fact>
    Public Sub ConsultaGeralRecusaParametroFaltanteOuComComando()
        api.Permitir("GECONSGER")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31610, 'Gil 31610')")
        Dim numero = api.Postar("RotinasGerais/InserirConsultaGeral", "{""ClausulaSql"":""SELECT Nome_pes FROM Pessoas WHERE Cod_pes = <codigo>"",""Descricao"":""Pessoa 31610""," &
            """CodigoPasta"":""01"",""Status"":0,""Parametros"":[{""Parametro"":""codigo"",""Descricao"":""Código"",""Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}]}")
        Dim executar = Function(parametros As String) api.Cliente.PostAsync("api/v1/RotinasGerais/ExecutarConsultaGeral", New StringContent(
            $"{{""Id"":{numero},""Personalizado"":1,""Parameters"":[{parametros}]}}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Assert.Contains("O valor de <codigo> deve ser inserido", executar(""))
        Assert.Contains("Verifique os parâmetros da requisição.", executar("""codigo"",""31610; DELETE FROM Pessoas WHERE Cod_pes = 31610"""))
        Assert.Equal("Gil 31610", CStr(api.Executar("SELECT Nome_pes FROM Pessoas WHERE Cod_pes = 31610")))
    End Sub

    ''' <summary>
    ''' A general query whose parameter has a description longer than the 250 characters the parameter's description takes is
    ''' refused naming that limit, and not saved.
    ''' </summary>
    <Fact>
    Public Sub ConsultaGeralComDescricaoDeParametroLongaRecusadaComOLimite()
        api.Permitir("GECONSGER")
        Dim resposta = api.Cliente.PostAsync("api/v1/RotinasGerais/InserirConsultaGeral", New StringContent("{""ClausulaSql"":""SELECT Nome_pes FROM Pessoas WHERE Cod_pes = <codigo>""," &
            """Descricao"":""Pessoa 4630"",""CodigoPasta"":""01"",""Status"":0,""Parametros"":[{""Parametro"":""codigo"",""Descricao"":""" & New String("d"c, 251) & """," &
            """Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("A descrição deve possuir no máximo 250 caracteres.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ConsultaGeral WHERE Descr_cgr = 'Pessoa 4630'")))
    End Sub
End Class
