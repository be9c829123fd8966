Imports System.Net
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ManutencaoPatrimonioTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new maintenance of an asset gets the asset's next number, and the asset is then in maintenance (6).</summary>
    <Fact>
    Public Sub ManutencaoNovaRecebeNumeroEPoeOPatrimonioEmManutencao()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat) VALUES (2004, 2004, 'M2004', 'PAT2004', 1)")

        Dim texto = api.Postar("ManutencaoPatrimonio/GravarManutencaoPatrimonio", "{""dados_manutencao"":{""Num_Mnt"":0,""NumPat_Mnt"":2004," &
            """Empresa_Mnt"":2004,""Obra_Mnt"":""M2004"",""UsrCad_Mnt"":""API"",""DataCad_Mnt"":""2024-05-02"",""DataAprov_mnt"":""2024-05-02"",""DataReceb_Mnt"":""2024-05-02"",""Status_Mnt"":0,""Obs_Mnt"":""Troca de óleo""}}")

        Assert.Equal("1", JObject.Parse(texto).Value(Of String)("Mensagem"))
        Assert.Equal("Troca de óleo", api.Executar("SELECT Obs_Mnt FROM Manutencao WHERE NumPat_Mnt = 2004 AND Num_Mnt = 1"))
        Assert.Equal(6, CInt(api.Executar("SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 2004")))
    End Sub

    ''' <summary>
    ''' Saving a maintenance's items inserts them; saving again updates the ones sent and deletes the ones left out.
    ''' </summary>
    <Fact>
    Public Sub ItensDaManutencaoSaoGravadosEDepoisSubstituidos()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11020', 'Pneu'), ('I11021', 'Oleo')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I11020', 'UN', 1), ('I11021', 'L', 1)")
        Dim item = Function(numero As Integer, insumo As String, quantidade As Integer) "{""num_itensmnt"":" & numero & ",""nummnt_itensmnt"":1,""numpat_itensmnt"":11020," &
            """codins_itensmnt"":""" & insumo & """,""insumo_itensmnt"":""" & insumo & """,""qtde_itensmnt"":" & quantidade & ",""precounit_itensmnt"":100," &
            """usralt_itensmnt"":""ANA"",""dataalt_itensmnt"":""2024-03-01"",""tipo_itensmnt"":0,""codun_itensmnt"":""UN""}"
        Dim gravar = Sub(itens As String) api.Postar("ManutencaoPatrimonio/GravarItensManutencao",
            "{""numero_manutencao"":1,""numero_patrimonio"":11020,""itens_manutencao"":[" & itens & "]}")

        gravar(item(1, "I11020", 4) & "," & item(2, "I11021", 10))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ItensManut WHERE NumPat_ItensMnt = 11020 AND NumMnt_ItensMnt = 1")))

        gravar(item(1, "I11020", 2))
        Assert.Equal("I11020 2", CStr(api.Executar("SELECT MIN(CodIns_ItensMnt) + ' ' + CAST(CAST(SUM(Qtde_ItensMnt) AS INT) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 11020")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ItensManut WHERE NumPat_ItensMnt = 11020")))
    End Sub

    ''' <summary>A maintenance still 'Criada' (0) with nothing linked is deleted; one past it (1) stays, with the reason answered.</summary>
    <Fact>
    Public Sub SoManutencaoCriadaEExcluida()
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, Status_Mnt) VALUES (11021, 1, 11, 'M1102', 0), (11021, 2, 11, 'M1102', 1)")

        api.Postar("ManutencaoPatrimonio/ExcluirManutencaoPatrimonio", "{""numero_manutencao"":1,""numero_patrimonio"":11021}")
        Dim recusa = api.Cliente.PostAsync("api/v1/ManutencaoPatrimonio/ExcluirManutencaoPatrimonio", New StringContent(
            "{""numero_manutencao"":2,""numero_patrimonio"":11021}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.BadRequest, recusa.StatusCode)
        Assert.Contains("'Criada'", recusa.Content.ReadAsStringAsync().Result)

        Assert.Equal(2, CInt(api.Executar("SELECT SUM(Num_Mnt) FROM Manutencao WHERE NumPat_Mnt = 11021")))
    End Sub

    ''' <summary>A stored item not yet quoted (no quoted insumo) is matched by its own insumo code and altered.</summary>
    <Fact>
    Public Sub ItemSemInsumoCotadoEAlterado()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11520', 'Filtro')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I11520', 'UN', 1)")
        Dim gravar = Sub(quantidade As Integer) api.Postar("ManutencaoPatrimonio/GravarItensManutencao",
            "{""numero_manutencao"":1,""numero_patrimonio"":11520,""itens_manutencao"":[{""num_itensmnt"":1,""nummnt_itensmnt"":1,""numpat_itensmnt"":11520," &
            """codins_itensmnt"":""I11520"",""qtde_itensmnt"":" & quantidade & ",""precounit_itensmnt"":100," &
            """usralt_itensmnt"":""ANA"",""dataalt_itensmnt"":""2024-03-01"",""tipo_itensmnt"":0,""codun_itensmnt"":""UN""}]}")

        gravar(4)
        gravar(2)
        Assert.Equal("1 2", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(CAST(SUM(Qtde_ItensMnt) AS INT) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 11520")))
    End Sub

    ''' <summary>An item of a maintenance with a service linked to it can't be deleted, and the answer says so; one with nothing linked can.</summary>
    <Fact>
    Public Sub ItemComServicoVinculadoNaoPodeSerExcluido()
        api.Executar("INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt) VALUES (1, 22120, 1, 'I2212'), (1, 22120, 2, 'J2212')")
        api.Executar("INSERT INTO ServItemManut (CodPes_ServMnt, NumItem_ServMnt, NumMnt_ServMnt, NumPat_ServMnt) VALUES (22120, 1, 1, 22120)")
        Dim validar = Function(item As Integer, insumo As String) JObject.Parse(api.Postar("ManutencaoPatrimonio/ValidarExclusaoItemManutencao",
            $"{{""item_manutencao"":{{""num_itensmnt"":{item},""nummnt_itensmnt"":1,""numpat_itensmnt"":22120,""codins_itensmnt"":""{insumo}""}}}}"))

        Dim recusa = validar(1, "I2212")
        Assert.False(recusa.Value(Of Boolean)("Sucesso"))
        Assert.Contains("serviço(s) vinculado(s)", recusa.Value(Of String)("Mensagem"))
        Assert.True(validar(2, "J2212").Value(Of Boolean)("Sucesso"))
    End Sub
End Class
