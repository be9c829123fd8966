Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class EstruturaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new structure item is stored active, with its description trimmed.</summary>
    <Fact>
    Public Sub ItemDeEstruturaInseridoAtivoComDescricaoAparada()
        api.Permitir("GECODGER")

        api.Postar("Estrutura/InserirItemDeEstrutura", "{""codigoItem"":""E7000"",""descricaoItem"":""  Fundacao 7000 ""}")

        Assert.Equal("Fundacao 7000|0", api.Executar("SELECT Desc_cger + '|' + CAST(AtInat_cger AS VARCHAR(3)) FROM ItensDeEstrutura WHERE Codigo_cger = 'E7000'"))
    End Sub

    ''' <summary>
    ''' A new structure gets a code and a header row; an item goes in under a sequence; deleting that sequence takes its
    ''' row with the levels under it, not a sibling whose number begins with the same digits (10 beside 1); a sequence the
    ''' structure does not hold is refused; deleting "0" takes the whole structure.
    ''' </summary>
    <Fact>
    Public Sub EstruturaComItemInseridaEExcluida()
        api.Permitir("GECODGER")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E11000', 'Alvenaria', 0), ('E31030', 'Pavimento 31030', 0)")

        Dim codigo = JObject.Parse(api.Postar("Estrutura/InserirEstrutura", "{""descricao"":""Estrutura 11000""}")).Value(Of Integer)("codigoEstrutura")
        api.Postar("Estrutura/InserirItemNaEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""1"",""tipoEstrutura"":0,""codigoItem"":""E11000""}")
        Assert.Equal("Estrutura 11000", CStr(api.Executar($"SELECT Descricao_Est FROM Estruturas WHERE CodEstru_Est = {codigo} AND Sequencia_Est = '1' AND CodItem_Est = 'E11000'")))
        For Each sequencia In {"1.1", "10"}
            api.Postar("Estrutura/InserirItemNaEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""" & sequencia & """,""tipoEstrutura"":0,""codigoItem"":""E31030""}")
        Next

        api.Postar("Estrutura/ExcluirEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""1""}")
        Assert.Equal("0,10 2", api.Executar($"SELECT MIN(Sequencia_Est) + ',' + MAX(Sequencia_Est) + ' ' + CAST(COUNT(*) AS VARCHAR(3)) FROM Estruturas WHERE CodEstru_Est = {codigo}"))
        Dim resposta = api.Cliente.PostAsync("api/v1/Estrutura/ExcluirEstrutura", New StringContent("{""codigoEstrutura"":" & codigo & ",""sequencia"":""2""}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Estrutura não cadastrada. Verifique os dados informados!", resposta.Content.ReadAsStringAsync().Result)
        api.Postar("Estrutura/ExcluirEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""0""}")
        Assert.Equal(0, CInt(api.Executar($"SELECT COUNT(*) FROM Estruturas WHERE CodEstru_Est = {codigo}")))
    End Sub

    ''' <summary>
    ''' An item no structure uses is deleted; one that a site's managed planned totals use stays, and the answer names the
    ''' site and that source.
    ''' </summary>
    <Fact>
    Public Sub ItemDeEstruturaExcluidoSoSemUso()
        api.Permitir("GECODGER")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E17500', 'Pintura', 0), ('E17501', 'Reboco', 0)")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (17500, 'Empresa 17500')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (17500, 'O1750', 'Obra 17500')")
        api.Executar("INSERT INTO EstruturaPlanTotalGe (Empresa_eptg, Obra_eptg, CodItem_eptg) VALUES (17500, 'O1750', 'E17501')")

        api.Postar("Estrutura/ExcluirItemDeEstrutura", "{""codigoItem"":""E17500""}")
        Dim resposta = api.Cliente.PostAsync("api/v1/Estrutura/ExcluirItemDeEstrutura", New StringContent("{""codigoItem"":""E17501""}", Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Obra: O1750 -  Obra 17500", texto)
        Assert.Contains("Tipo: GESTÃO", texto)
        Assert.Equal("E17501|1", api.Executar("SELECT MIN(Codigo_cger) + '|' + CAST(COUNT(*) AS VARCHAR(3)) FROM ItensDeEstrutura WHERE Codigo_cger IN ('E17500', 'E17501')"))
    End Sub

    ''' <summary>
    ''' The structures are listed once each with their description; a structure's items come as a tree, each level under
    ''' the sequence it extends, with the item's description.
    ''' </summary>
    <Fact>
    Public Sub EstruturasEItensEmArvore()
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('B22700', 'Bloco', 0), ('P22700', 'Pavimento', 0), ('A22700', 'Apartamento', 0)")
        api.Executar("INSERT INTO Estruturas (CodEstru_Est, Sequencia_Est, Tipo_Est, Descricao_Est, CodItem_Est) VALUES " &
                     "(22700, '1', 0, 'Torre 22700', 'B22700'), (22700, '1.1', 0, 'Torre 22700', 'P22700'), (22700, '1.1.1', 1, 'Torre 22700', 'A22700'), (22700, '2', 0, 'Torre 22700', 'B22700')")

        Assert.Equal({"Torre 22700"}, JArray.Parse(api.Postar("Estrutura/RetornarEstruturas", "{}")).Where(Function(e) CInt(e("Codigo")) = 22700).Select(Function(e) CStr(e("Descricao"))))
        Dim arvore = Function(itens As JToken) String.Join(",", itens.Select(Function(i) $"{i("SequenciaEstrutura")} {i("DescricaoItem")}" &
            If(i("Filhos").Any(), "(" & CStr(i("Filhos").Select(Function(f) $"{f("SequenciaEstrutura")}/{f("Filhos").Count()}").Single()) & ")", "")))
        Assert.Equal("1 Bloco(1.1/1),2 Bloco", arvore(JArray.Parse(api.Postar("Estrutura/RetornarItensEstrutura", "{""Codigo"":22700}"))))
    End Sub

    ''' <summary>
    ''' The structured items of a company/work's contracts, each contract item once with its contract, work and descriptions; and
    ''' one contract's items each with its structure tree.
    ''' </summary>
    <Fact>
    Public Sub EstruturasDosContratos()
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (22710, 'Empresa 22710')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (22710, 'C2271', 'Obra 22710')",
            "INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Objeto_cont) VALUES (22710, 1, 'C2271', 'Reforma'), (22710, 2, 'C2271', 'Pintura')",
            "INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Descr_itens) VALUES (22710, 1, 1, 'Alvenaria'), (22710, 2, 1, 'Massa')",
            "INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('B22710', 'Bloco', 0), ('P22710', 'Pavimento', 0)",
            "INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Serv_est, Sequencia_est, Tipo_est, CodItem_est) VALUES " &
                "(22710, 1, 1, 'S1', '1', 0, 'B22710'), (22710, 1, 1, 'S1', '1.1', 1, 'P22710'), (22710, 2, 1, 'S2', '1', 0, 'B22710')"}
            api.Executar(comando)
        Next

        Dim listagem = JArray.Parse(api.Postar("Estrutura/RetornarListagemEstruturasContratos", "{""EmpresasObras"":[""22710|C2271""],""Contratos"":[""22710|1""]}"))
        Assert.Equal({"1 Reforma 1 S1 Alvenaria C2271 Obra 22710"}, listagem.Select(Function(c) $"{c("CodigoContrato")} {c("DescricaoContrato")} {c("ItemContrato")} {c("CodigoServico")} {c("DescricaoItemServico")} {c("CodigoObra")} {c("DescricaoObra")}"))

        Dim contrato = JArray.Parse(api.Postar("Estrutura/RetornarEstruturasContratos", "{""Empresa"":22710,""Contrato"":1,""ItemContrato"":0}")).Single()
        Assert.Equal("Alvenaria: 1 Bloco > 1.1 Pavimento", $"{contrato("DescricaoItemServico")}: " & String.Join(" > ", {contrato("Itens").Single(), contrato("Itens").Single()("Itens").Single()}.
            Select(Function(i) $"{i("SequenciaEstrutura")} {i("DescricaoItem")}")))
    End Sub

    ''' <summary>
    ''' Asked for all the company's contracts, each contract item's tree keeps its own children: two contracts whose item 1
    ''' both hold sequences 1 and 1.1 each get their own 1.1 under their 1.
    ''' </summary>
    <Fact>
    Public Sub EstruturasDeDoisContratosComAMesmaSequenciaNaoSeMisturam()
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32753, 'Empresa 32753' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32753)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32753, 'C5000', 'Obra 50000')",
            "INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Objeto_cont) VALUES (32753, 50001, 'C5000', 'Reforma'), (32753, 50002, 'C5000', 'Pintura')",
            "INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Descr_itens) VALUES (32753, 50001, 1, 'Alvenaria'), (32753, 50002, 1, 'Massa')",
            "INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('B50000', 'Bloco', 0), ('P50000', 'Pavimento', 0)",
            "INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Serv_est, Sequencia_est, Tipo_est, CodItem_est) VALUES " &
                "(32753, 50001, 1, 'S1', '1', 0, 'B50000'), (32753, 50001, 1, 'S1', '1.1', 1, 'P50000'), (32753, 50002, 1, 'S2', '1', 0, 'B50000'), (32753, 50002, 1, 'S2', '1.1', 1, 'P50000')"}
            api.Executar(comando)
        Next

        Dim contratos = JArray.Parse(api.Postar("Estrutura/RetornarEstruturasContratos", "{""Empresa"":32753,""Contrato"":0,""ItemContrato"":0}"))
        Assert.Equal({"50001: 1(1.1)", "50002: 1(1.1)"}, contratos.Select(Function(c) $"{c("CodigoContrato")}: " & String.Join(",", c("Itens").Select(Function(i) $"{i("SequenciaEstrutura")}(" &
            String.Join(",", i("Itens").Select(Function(f) CStr(f("SequenciaEstrutura")))) & ")"))).OrderBy(Function(c) c))
    End Sub

    ''' <summary>
    ''' A structure's item is refused under a break (type 1), under a sequence that is not there, on a sequence already taken
    ''' and when the item is inactive, each with its reason, and only the header and the first item stay; a structure named with a quote is refused.
    ''' </summary>
    <Fact>
    Public Sub ItemNaEstruturaRecusadoSobQuebraSemPaiRepetidoOuInativo()
        api.Permitir("GECODGER")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E28000', 'Quebra 28000', 0), ('E28001', 'Inativo 28001', 1)")
        Dim codigo = JObject.Parse(api.Postar("Estrutura/InserirEstrutura", "{""descricao"":""Estrutura 28000""}")).Value(Of Integer)("codigoEstrutura")
        Dim inserir = Function(sequencia As String, tipo As Integer, item As String)
                          Dim resposta = api.Cliente.PostAsync("api/v1/Estrutura/InserirItemNaEstrutura", New StringContent("{""codigoEstrutura"":" & codigo &
                              $",""sequencia"":""{sequencia}"",""tipoEstrutura"":{tipo},""codigoItem"":""{item}""}}", Text.Encoding.UTF8, "application/json")).Result
                          Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                      End Function

        Assert.StartsWith("200", inserir("1", 1, "E28000"))
        Assert.Contains("Não é permitido inserir níveis para uma quebra!", inserir("1.1", 0, "E28000"))
        Assert.Contains("A sequência informada está incorreta.", inserir("2.1", 0, "E28000"))
        Assert.Contains("Já existe estrutura cadastrada com a sequência <1>.", inserir("1", 0, "E28000"))
        Assert.Contains("O item de estrutura está inativo.", inserir("2", 0, "E28001"))
        Assert.Equal(2, CInt(api.Executar($"SELECT COUNT(*) FROM Estruturas WHERE CodEstru_Est = {codigo}")))
        Dim aspas = api.Cliente.PostAsync("api/v1/Estrutura/InserirEstrutura", New StringContent("{""descricao"":""Estrutura 'X'""}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, aspas.StatusCode)
        Assert.Contains("A descrição da estrutura não deve conter os caracteres", aspas.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' An item of structure is refused when its code is taken (naming the item there) or its description holds | ; one a
    ''' structure and a company's contract structure use is not deleted, and the answer names the structure and the contract.
    ''' </summary>
    <Fact>
    Public Sub ItemDeEstruturaRepetidoOuComBarraRecusadoEUsadoEmContratoNaoExcluido()
        api.Permitir("GECODGER")
        Dim postar = Function(rota As String, corpo As String)
                         Dim resposta = api.Cliente.PostAsync("api/v1/Estrutura/" & rota, New StringContent(corpo, Text.Encoding.UTF8, "application/json")).Result
                         Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                         Return resposta.Content.ReadAsStringAsync().Result
                     End Function
        api.Postar("Estrutura/InserirItemDeEstrutura", "{""codigoItem"":""E31040"",""descricaoItem"":""Laje 31040""}")
        Assert.Contains("O item de estrutura E31040 - Laje 31040 já encontra-se cadastrado.", postar("InserirItemDeEstrutura", "{""codigoItem"":""E31040"",""descricaoItem"":""Outra""}"))
        Assert.Contains("A descrição do item de estrutura não deve conter os caracteres", postar("InserirItemDeEstrutura", "{""codigoItem"":""E31041"",""descricaoItem"":""Laje | 2""}"))

        Dim codigo = JObject.Parse(api.Postar("Estrutura/InserirEstrutura", "{""descricao"":""Estrutura 31040""}")).Value(Of Integer)("codigoEstrutura")
        api.Postar("Estrutura/InserirItemNaEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""1"",""tipoEstrutura"":0,""codigoItem"":""E31040""}")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31040, 'Empresa 31040')")
        api.Executar("INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Sequencia_est, CodItem_est) VALUES (31040, 7, 1, '1', 'E31040')")
        Dim texto = CStr(JObject.Parse(postar("ExcluirItemDeEstrutura", "{""codigoItem"":""E31040""}"))("Descricao"))
        Assert.Contains($"utilizado em estrutura.{vbLf}Estrutura(s):  {codigo} - Estrutura 31040.", texto)
        Assert.Contains($"utilizado em estrutura de contrato.{vbLf}Empresa: 31040 -  Empresa 31040{vbLf}Contrato(s): 7", texto)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ItensDeEstrutura WHERE Codigo_cger IN ('E31040', 'E31041')")))
    End Sub
End Class
