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
        api.Executar("INSERT INTO Logradouro (Num_logr, Desc_Logr, CEP_Logr, AtInat_logr) VALUES (8090, 'Rua 8090', '80908090', 0), (8091, 'Rua Velha 8090', '80908090', 1)")
        api.Executar("INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) VALUES (8090, 8090), (8090, 8091)")

        Dim locais = JArray.Parse(api.Postar("Localidade/ConsultarLocalidadePorCEP", "{""Cep"":""80908-090""}"))
        Assert.Equal({"80908090 Rua 8090 / Centro 8090 / Cidade 8090 / GO"},
            locais.Select(Function(l) $"{l("CEP")} {l("DescricaoLogradouro")} / {l("Bairro")} / {l("Cidade")} / {l("UF")}"))
    End Sub

    ''' <summary>Without a postcode, streets are searched by name within the city named, inactive ones included.</summary>
    <Fact>
    Public Sub SemCepBuscaOLogradouroPeloNomeNaCidade()
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (11230, 'Cidade 11230', 'GO'), (11231, 'Vila 11230', 'GO')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (11230, 11230, 'Centro 11230'), (11231, 11231, 'Centro 11231')")
        api.Executar("INSERT INTO Logradouro (Num_logr, Desc_Logr, CEP_Logr, AtInat_logr) VALUES (11230, 'Avenida 11230 Norte', '11230000', 0), (11231, 'Avenida 11230 Sul', '11230001', 1), (11232, 'Avenida 11230 Leste', '11231000', 0)")
        api.Executar("INSERT INTO LogBairro (NumBrr_logBrr, NumLogr_logBrr) VALUES (11230, 11230), (11230, 11231), (11231, 11232)")

        Dim linhas = JArray.Parse(api.Postar("Localidade/ConsultarCEP", "{""cep"":"""",""logr"":""Avenida 11230%"",""bairro"":"""",""cidade"":""Cidade 11230"",""estado"":""""}"))(0)("Bairro").Skip(1)

        Assert.Equal({"11230000 Centro 11230", "11230001 Centro 11230"}, linhas.Select(Function(l) $"{l("CEP_Logr")} {l("Desc_brr")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>
    ''' The cities of a state whose name matches the pattern given, and the districts of one city.
    ''' </summary>
    <Fact>
    Public Sub CidadesDoEstadoPeloNomeEBairrosDaCidade()
        api.Executar("INSERT INTO Cidades (Num_cid, Desc_cid, DescUF_cid) VALUES (16001, 'Curitiba 16001', 'Z16'), (16002, 'Cascavel 16002', 'Z16'), (16003, 'Curvelo 16003', 'Y16')")
        api.Executar("INSERT INTO Bairro (Num_brr, NumCid_brr, Desc_brr) VALUES (16001, 16001, 'Batel 16001'), (16002, 16001, 'Centro 16001'), (16003, 16002, 'Centro 16002')")
        Dim nomes = Function(rota As String, json As String, tabela As String, coluna As String) _
            JArray.Parse(api.Postar("Localidade/" & rota, json))(0)(tabela).Skip(1).Select(Function(l) CStr(l(coluna))).OrderBy(Function(n) n).ToList()

        Assert.Equal({"Curitiba 16001"}, nomes("ConsultarCidades", "{""estado"":""Z16"",""cidade"":""Cu%"",""nacao"":""""}", "Cidades", "Desc_cid"))
        Assert.Equal({"Batel 16001", "Centro 16001"}, nomes("ConsultarBairro", "{""num_cid"":16001}", "Bairro", "Desc_brr"))
    End Sub
End Class
