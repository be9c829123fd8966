' Tests of the Localidade routes, each posting JSON through the shared ApiFixture after seeding
' its own rows with SQL. Every test tags its rows with one number (8090, 11230, 16001, 21130,
' 21140) and filters or asserts on that tag, so rows from other tests in the same database do not
' change the result. Some routes answer with a flat array of objects; the others answer with an
' array whose first object holds a named table, whose first entry is skipped before the rows are
' read, the shape that Linhas unwraps.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class LocalidadeTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A postcode given with its dash finds the active street under it, with its district, city and state.</summary>
    <Fact>
    Public Sub CepComTracoAchaOLogradouroAtivoComBairroECidade()
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (8090, 'Cidade 8090', 'GO')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (8090, 8090, 'Centro 8090')")
        ' Both streets share postcode 80908090, but 8091 has AtInat_logr 1, so the single expected
        ' row shows it is left out.
        api.Executar("INSERT INTO Logradouro (Num_logr, Desc_Logr, CEP_Logr, AtInat_logr) VALUES (8090, 'Rua 8090', '80908090', 0), (8091, 'Rua Velha 8090', '80908090', 1)")
        ' Each street is tied to district 8090 through LogBairro, which is how the district, and
        ' through it the city and state, is reached.
        api.Executar("INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) VALUES (8090, 8090), (8090, 8091)")

        ' The postcode is sent as 80908-090 and comes back as the stored 80908090, so the dash is
        ' dropped before matching.
        Dim locais = JArray.Parse(api.Postar("Localidade/ConsultarLocalidadePorCEP", "{""Cep"":""80908-090""}"))
        Assert.Equal({"80908090 Rua 8090 / Centro 8090 / Cidade 8090 / GO"},
            locais.Select(Function(l) $"{l("CEP")} {l("DescricaoLogradouro")} / {l("Bairro")} / {l("Cidade")} / {l("UF")}"))
    End Sub

    ''' <summary>Without a postcode, streets are searched by name within the city named, inactive ones included.</summary>
    <Fact>
    Public Sub SemCepBuscaOLogradouroPeloNomeNaCidade()
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (11230, 'Cidade 11230', 'GO'), (11231, 'Vila 11230', 'GO')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (11230, 11230, 'Centro 11230'), (11231, 11231, 'Centro 11231')")
        ' Street 11232 matches the name but lies in district 11231 of Vila 11230, so only the city
        ' filter keeps it out; 11231 is inactive and still expected.
        api.Executar("INSERT INTO Logradouro (Num_logr, Desc_Logr, CEP_Logr, AtInat_logr) VALUES (11230, 'Avenida 11230 Norte', '11230000', 0), (11231, 'Avenida 11230 Sul', '11230001', 1), (11232, 'Avenida 11230 Leste', '11231000', 0)")
        api.Executar("INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) VALUES (11230, 11230), (11230, 11231), (11231, 11232)")

        ' The street name carries a % wildcard and the other fields are empty strings, so the
        ' search runs on name and city alone; the rows sit under the Bairro key.
        Dim linhas = JArray.Parse(api.Postar("Localidade/ConsultarCEP", "{""cep"":"""",""logr"":""Avenida 11230%"",""bairro"":"""",""cidade"":""Cidade 11230"",""estado"":""""}"))(0)("Bairro").Skip(1)

        ' The rows are sorted before comparing, so the order the route returns them in does not
        ' matter.
        Assert.Equal({"11230000 Centro 11230", "11230001 Centro 11230"}, linhas.Select(Function(l) $"{l("CEP_Logr")} {l("Desc_brr")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>
    ''' The cities of a state whose name matches the pattern given, and the districts of one city.
    ''' </summary>
    <Fact>
    Public Sub CidadesDoEstadoPeloNomeEBairrosDaCidade()
        ' Curvelo matches Cu% but belongs to Y16, and Cascavel is in Z16 but does not match,
        ' leaving Curitiba as the only hit.
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (16001, 'Curitiba 16001', 'Z16'), (16002, 'Cascavel 16002', 'Z16'), (16003, 'Curvelo 16003', 'Y16')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (16001, 16001, 'Batel 16001'), (16002, 16001, 'Centro 16001'), (16003, 16002, 'Centro 16002')")
        ' Takes the route, its JSON body, the table key and the column to read, and returns that
        ' column's values sorted.
        Dim nomes = Function(rota As String, json As String, tabela As String, coluna As String) _
            JArray.Parse(api.Postar("Localidade/" & rota, json))(0)(tabela).Skip(1).Select(Function(l) CStr(l(coluna))).OrderBy(Function(n) n).ToList()

        Assert.Equal({"Curitiba 16001"}, nomes("ConsultarCidades", "{""estado"":""Z16"",""cidade"":""Cu%"",""nacao"":""""}", "Cidades", "Desc_cid"))
        Assert.Equal({"Batel 16001", "Centro 16001"}, nomes("ConsultarBairro", "{""num_cid"":16001}", "Bairro", "Desc_brr"))
    End Sub

    ''' <summary>
    ''' Reads the first property of the first object whatever its name, so callers need not know the
    ''' table key.
    ''' </summary>
    Private Function Linhas(rota As String, json As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(api.Postar("Localidade/" & rota, json))(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' A nation and its state: the state with its nation (code glued to the state); the nation of a state or of one of
    ''' its cities, active states only; the nationalities of nations with a RAIS code; the cities active or inactive.
    ''' </summary>
    <Fact>
    Public Sub EstadoNacaoNacionalidadeENaturalidades()
        api.Executar("INSERT INTO Nacao (Codigo_Nacao, Descr_Nacao, CodNacaoRAIS_Nacao, Nacionalidade_Nacao) VALUES ('N21', 'Nacao 21130', '21', 'Nacional 21130'), ('M21', 'Sem RAIS 21130', '', 'Outra 21130')")
        api.Executar("INSERT INTO CadastroUF (Desc_uf, Nome_uf, CodNacao_uf, AtInat_uf) VALUES ('Z21', 'Estado 21130', 'N21', 0), ('Y21', 'Inativo 21130', 'N21', 1)")
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid, CodNacao_cid, AtInat_cid) VALUES (21130, 'Cidade 21130', 'Z21', 'N21', 0), (21131, 'Velha 21131', 'Z21', 'N21', 1)")

        ' Codigo is the nation code followed directly by the state, e.g. N21 and Z21 give N21Z21.
        Assert.Equal({"N21Z21 Estado 21130 Nacao 21130"}, Linhas("ConsultarUnidadeFederativa", "{""estado"":""Z21""}").Select(Function(u) $"{u("Codigo")} {u("Nome_uf")} {u("Descr_Nacao")}"))
        ' tipo_busca 0 looks the nation up by state code and 1 by city number; the route answers
        ' with a bare JSON string.
        Dim nacao = Function(tipo As Integer, codigo As String) api.Postar("Localidade/ConsultarNacao", "{""tipo_busca"":" & tipo & ",""cod_busca"":""" & codigo & """}")
        Assert.Equal("""N21  Nacao 21130""", nacao(0, "Z21"))
        Assert.Equal("""N21  Nacao 21130""", nacao(1, "21130"))
        ' Y21 is an inactive state, so the lookup yields an empty JSON string.
        Assert.Equal("""""", nacao(0, "Y21"))
        ' M21 has an empty RAIS code and is expected to be absent; the suffix filter ignores
        ' nations seeded elsewhere.
        Assert.Equal({"21 Nacional 21130"}, Linhas("ConsultarNacionalidades", "{}").Where(Function(n) CStr(n("Nacionalidade_Nacao")).EndsWith("21130")).Select(Function(n) $"{n("CodNacaoRAIS_Nacao")} {n("Nacionalidade_Nacao")}"))
        ' Integer division keeps only this test's cities: 21131 \ 10 = 2113, while 21140 \ 10 =
        ' 2114 is dropped.
        Dim naturalidades = Function(status As Integer) Linhas("ConsultarNaturalidades", "{""enumat_inat"":" & status & "}").Select(Function(c) CInt(c("Num_cid"))).Where(Function(c) c \ 10 = 2113).ToArray()
        Assert.Equal({21130}, naturalidades(0))
        Assert.Equal({21131}, naturalidades(1))
    End Sub

    ''' <summary>
    ''' The places of units still for sale or rent (not sold) in works pre-launched or launched, by contract type: their
    ''' states, a state's cities and a city's districts; a sold unit's city and another contract type are left out.
    ''' </summary>
    <Fact>
    Public Sub LocaisDasUnidadesAVendaPorTipoDeImovel()
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid, CodNacao_cid) VALUES (21140, 'Cidade 21140', 'X21', 'N21'), (21141, 'Vendida 21141', 'X21', 'N21')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (21140, 21140, 'Bairro 21140'), (21141, 21141, 'Bairro 21141')")
        api.Executar("INSERT INTO Logradouro (Num_logr, Desc_Logr, CEP_Logr, AtInat_logr) VALUES (21140, 'Rua 21140', '21140000', 0), (21141, 'Rua 21141', '21141000', 0)")
        api.Executar("INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) VALUES (21140, 21140), (21141, 21141)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (21140, 'LC21', 'Obra 21140', 0)")
        ' Period 1 is unsold and period 2 is sold (Vendido_unid 1) in the same work and product.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid) VALUES (21140, 'LC21', 21140, 1, 0), (21140, 'LC21', 21140, 2, 1)")
        ' The sold period lies in district 21141, so city Vendida 21141 can only be reached
        ' through the sold unit.
        api.Executar("INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt, NumBrrLogBrr_udt, NumLogrLogBrr_udt, TipoContrato_udt) VALUES (21140, 21140, 1, 21140, 21140, 0), (21140, 21140, 2, 21141, 21141, 0)")

        ' Both cities are in X21 but the count must be 1, so the state appears once however many
        ' rows lead to it.
        Assert.Equal(1, Linhas("ConsultarUfImovel", "{""tipo_imovel"":0}").Count(Function(u) CStr(u("DescUF_cid")) = "X21"))
        Dim cidades = Function(tipo As Integer) Linhas("ConsultarCidadesUfImovel", "{""estado"":""X21"",""tipo_imovel"":" & tipo & "}").Select(Function(c) CStr(c("Desc_cid")))
        Assert.Equal({"Cidade 21140"}, cidades(0))
        ' No unit has contract type 1, so the same state yields no cities for that type.
        Assert.Empty(cidades(1))
        Assert.Equal({"Bairro 21140"}, Linhas("ConsultarBairroUfImovel", "{""num_cid"":21140,""tipo_imovel"":0}").Select(Function(b) CStr(b("Desc_brr"))))
    End Sub
End Class
