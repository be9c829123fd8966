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
    ''' row and deleting "0" the whole structure.
    ''' </summary>
    <Fact>
    Public Sub EstruturaComItemInseridaEExcluida()
        api.Permitir("GECODGER")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E11000', 'Alvenaria', 0)")

        Dim codigo = JObject.Parse(api.Postar("Estrutura/InserirEstrutura", "{""descricao"":""Estrutura 11000""}")).Value(Of Integer)("codigoEstrutura")
        api.Postar("Estrutura/InserirItemNaEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""1"",""tipoEstrutura"":0,""codigoItem"":""E11000""}")
        Assert.Equal("Estrutura 11000", CStr(api.Executar($"SELECT Descricao_Est FROM Estruturas WHERE CodEstru_Est = {codigo} AND Sequencia_Est = '1' AND CodItem_Est = 'E11000'")))

        api.Postar("Estrutura/ExcluirEstrutura", "{""codigoEstrutura"":" & codigo & ",""sequencia"":""1""}")
        Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM Estruturas WHERE CodEstru_Est = {codigo}")))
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
End Class
