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
    ''' A general query saved with a numeric parameter (written &lt;codigo&gt; in its SQL) answers with the rows of the
    ''' value the parameter is given when it runs.
    ''' </summary>
    <Fact>
    Public Sub ConsultaGeralGravadaRodaComOValorDoParametro()
        api.Permitir("GECONSGER")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (61, 'Gil')")
        Dim numero = api.Postar("RotinasGerais/InserirConsultaGeral", "{""ClausulaSql"":""SELECT Cod_pes, Nome_pes FROM Pessoas WHERE Cod_pes = <codigo>""," &
            """Descricao"":""Pessoa"",""CodigoPasta"":""01"",""Status"":0,""Parametros"":[{""Parametro"":""codigo"",""Descricao"":""Código""," &
            """Tipo"":3,""Origem"":0,""Restrito"":0,""MultiSelecao"":0,""Valor"":""1""}]}")
        Dim linhas = JArray.Parse(api.Postar("RotinasGerais/ExecutarConsultaGeral", $"{{""Id"":{numero},""Personalizado"":1,""Parameters"":[""codigo"",""61""]}}"))
        Assert.Equal("Gil", linhas.Single().Value(Of String)("Nome_pes"))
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
End Class
