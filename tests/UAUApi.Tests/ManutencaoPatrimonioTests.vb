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

    ''' <summary>A stored maintenance saved again under its number is changed in place; the asset's other maintenance and another asset's maintenance of the same number stay as they were.</summary>
    <Fact>
    Public Sub ManutencaoGravadaDeNovoEAlteradaNoLugar()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat) VALUES (25600, 256, 'M2560', 'PAT25600', 6), (25601, 256, 'M2560', 'PAT25601', 6)")
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, UsrCad_Mnt, DataCad_Mnt, Status_Mnt, Obs_Mnt) VALUES " &
            "(25600, 1, 256, 'M2560', 'ANA', '2024-05-02', 0, 'Troca de óleo'), (25600, 2, 256, 'M2560', 'ANA', '2024-05-03', 0, 'Pneus'), (25601, 1, 256, 'M2560', 'ANA', '2024-05-02', 0, 'Freios')")

        Dim texto = api.Postar("ManutencaoPatrimonio/GravarManutencaoPatrimonio", "{""dados_manutencao"":{""Num_Mnt"":1,""NumPat_Mnt"":25600," &
            """Empresa_Mnt"":256,""Obra_Mnt"":""M2560"",""UsrCad_Mnt"":""ANA"",""DataCad_Mnt"":""2024-05-02"",""DataAprov_mnt"":""2024-05-04"",""DataReceb_Mnt"":""2024-05-04"",""Status_Mnt"":1,""Obs_Mnt"":""Troca de óleo e filtro""}}")

        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"))
        Assert.Equal("Troca de óleo e filtro 1 ANA 2024-05-02", api.Executar("SELECT Obs_Mnt + ' ' + CAST(Status_Mnt AS VARCHAR) + ' ' + UsrCad_Mnt + ' ' + CONVERT(VARCHAR(10), DataCad_Mnt, 120) FROM Manutencao WHERE NumPat_Mnt = 25600 AND Num_Mnt = 1"))
        Assert.Equal("Pneus 0", api.Executar("SELECT Obs_Mnt + ' ' + CAST(Status_Mnt AS VARCHAR) FROM Manutencao WHERE NumPat_Mnt = 25600 AND Num_Mnt = 2"))
        Assert.Equal("Freios 0", api.Executar("SELECT Obs_Mnt + ' ' + CAST(Status_Mnt AS VARCHAR) FROM Manutencao WHERE NumPat_Mnt = 25601 AND Num_Mnt = 1"))
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM Manutencao WHERE NumPat_Mnt IN (25600, 25601)")))
    End Sub

    ''' <summary>
    ''' A stored maintenance saved again as concluded (2) closes the programmed revision it came from (4) when the revision's
    ''' return odometer is given; one whose revision has none is refused and it and its revision stay open.
    ''' </summary>
    <Fact>
    Public Sub ManutencaoConcluidaFechaARevisaoDeOrigemSoComHodometro()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I25660', 'Oleo')",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I25660', 'L', 1)",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (25660, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (25660, 256, 'M2566', 'I25660', 'CAM-2566', 6)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (25660, 'ABC2566')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, HodometroRetorno_RevProg, DataAlt_RevProg, UsrAlt_RevProg) VALUES (25660, 25660, 1, 0, 3, 12000, '2024-05-02', 'ANA'), (25660, 25660, 2, 0, 3, NULL, '2024-05-02', 'ANA')",
            "INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, UsrCad_Mnt, DataCad_Mnt, Status_Mnt, Obs_Mnt) VALUES (25660, 1, 256, 'M2566', 'ANA', '2024-05-02', 1, 'Revisao 1'), (25660, 2, 256, 'M2566', 'ANA', '2024-05-03', 1, 'Revisao 2')",
            "INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt, Qtde_ItensMnt, CodRevGer_ItensMnt, NumRevProg_ItensMnt, NumPatRevProg_ItensMnt) VALUES " &
                "(1, 25660, 1, 'I25660', 1, 25660, 1, 25660), (2, 25660, 1, 'I25660', 1, 25660, 2, 25660)"}
            api.Executar(comando)
        Next
        Dim concluir = Function(numero As Integer) JObject.Parse(api.Postar("ManutencaoPatrimonio/GravarManutencaoPatrimonio", "{""dados_manutencao"":{""Num_Mnt"":" & numero & ",""NumPat_Mnt"":25660," &
            """Empresa_Mnt"":256,""Obra_Mnt"":""M2566"",""UsrCad_Mnt"":""ANA"",""DataCad_Mnt"":""2024-05-02"",""DataAprov_mnt"":""2024-05-04"",""DataReceb_Mnt"":""2024-05-04"",""Status_Mnt"":2,""Obs_Mnt"":""Revisao " & numero & """}}"))
        Dim estado = Function(numero As Integer) CStr(api.Executar("SELECT CAST(Status_Mnt AS VARCHAR) + ' ' + CAST((SELECT Status_RevProg FROM RevisaoProgramada WHERE NumPat_RevProg = 25660 AND CodRevPat_RevProg = 25660 AND Num_RevProg = " & numero & ") AS VARCHAR) " &
            "FROM Manutencao WHERE NumPat_Mnt = 25660 AND Num_Mnt = " & numero))

        Assert.True(concluir(1).Value(Of Boolean)("Sucesso"))
        Assert.Contains("hodômetro de término", concluir(2).ToString())

        Assert.Equal("2 4", estado(1))
        Assert.Equal("1 3", estado(2))
        Assert.Equal(6, CInt(api.Executar("SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 25660")))
    End Sub

    ''' <summary>
    ''' Saving a maintenance's items inserts them; saving again updates the ones sent, matched by their item number
    ''' (also when not yet quoted: no quoted insumo), and deletes the ones left out: two items saved again as one, item 1
    ''' now the oil with 7, leave just that item, not the stored oil under number 2 with its old 10.
    ''' </summary>
    <Fact>
    Public Sub ItensDaManutencaoSaoGravadosEDepoisSubstituidos()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11020', 'Pneu'), ('I11021', 'Oleo')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I11020', 'UN', 1), ('I11021', 'L', 1)")
        Dim item = Function(numero As Integer, insumo As String, quantidade As Integer) "{""num_itensmnt"":" & numero & ",""nummnt_itensmnt"":1,""numpat_itensmnt"":11020," &
            """codins_itensmnt"":""" & insumo & """,""qtde_itensmnt"":" & quantidade & ",""precounit_itensmnt"":100," &
            """usralt_itensmnt"":""ANA"",""dataalt_itensmnt"":""2024-03-01"",""tipo_itensmnt"":0,""codun_itensmnt"":""UN""}"
        Dim gravar = Sub(itens As String) api.Postar("ManutencaoPatrimonio/GravarItensManutencao",
            "{""numero_manutencao"":1,""numero_patrimonio"":11020,""itens_manutencao"":[" & itens & "]}")

        gravar(item(1, "I11020", 4) & "," & item(2, "I11021", 10))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ItensManut WHERE NumPat_ItensMnt = 11020 AND NumMnt_ItensMnt = 1")))

        gravar(item(1, "I11020", 2))
        Assert.Equal("I11020 2", CStr(api.Executar("SELECT MIN(CodIns_ItensMnt) + ' ' + CAST(CAST(SUM(Qtde_ItensMnt) AS INT) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 11020")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM ItensManut WHERE NumPat_ItensMnt = 11020")))

        gravar(item(1, "I11020", 2) & "," & item(2, "I11021", 10))
        gravar(item(1, "I11021", 7))
        Assert.Equal("1 I11021 7 1", CStr(api.Executar("SELECT CAST(MIN(Num_ItensMnt) AS VARCHAR) + ' ' + MIN(CodIns_ItensMnt) + ' ' + CAST(CAST(SUM(Qtde_ItensMnt) AS INT) AS VARCHAR) + ' ' + " &
            "CAST(COUNT(*) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 11020")))
    End Sub

    ''' <summary>A maintenance still 'Criada' (0) with nothing linked is deleted, and its asset leaves maintenance (6 back to 1) when no other maintenance is open; one past it (1) stays, with the reason answered, and keeps its asset in maintenance (6).</summary>
    <Fact>
    Public Sub SoManutencaoCriadaEExcluida()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat) VALUES (11021, 11, 'M1102', 'PAT11021', 6), (10450, 10450, 'M1045', 'PAT10450', 6)")
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, Status_Mnt) VALUES (11021, 1, 11, 'M1102', 0), (11021, 2, 11, 'M1102', 1), (10450, 1, 10450, 'M1045', 0)")

        api.Postar("ManutencaoPatrimonio/ExcluirManutencaoPatrimonio", "{""numero_manutencao"":1,""numero_patrimonio"":11021}")
        api.Postar("ManutencaoPatrimonio/ExcluirManutencaoPatrimonio", "{""numero_manutencao"":1,""numero_patrimonio"":10450}")
        Dim recusa = api.Cliente.PostAsync("api/v1/ManutencaoPatrimonio/ExcluirManutencaoPatrimonio", New StringContent(
            "{""numero_manutencao"":2,""numero_patrimonio"":11021}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.BadRequest, recusa.StatusCode)
        Assert.Contains("'Criada'", recusa.Content.ReadAsStringAsync().Result)

        Assert.Equal(2, CInt(api.Executar("SELECT SUM(Num_Mnt) FROM Manutencao WHERE NumPat_Mnt = 11021")))
        Assert.Equal("6 1", CStr(api.Executar("SELECT CAST((SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 11021) AS VARCHAR) + ' ' + CAST((SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 10450) AS VARCHAR)")))
    End Sub

    ''' <summary>
    ''' A maintenance's totals: its items' quantity times price (2 × 15.5 + 1 × 4 = 35), plus its surcharges (type 1) less its
    ''' discounts (type 0). The list by period, status and work gives them on each maintenance with its status described; one
    ''' maintenance gives them with its items (and, by itself, its asset's complement), each with its input's description and standard unit.
    ''' </summary>
    <Fact>
    Public Sub ManutencoesComSeusTotais()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Complemento_Pat) VALUES (22100, 22100, 'M2210', 'P2210', 'Betoneira 22100')")
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, Status_Mnt, Tipo_mnt, DataCad_Mnt) VALUES " &
                     "(22100, 1, 22100, 'M2210', 1, 0, '2024-05-10'), (22100, 2, 22100, 'M2210', 0, 0, '2024-05-10'), (22100, 3, 22100, 'M2210', 1, 0, '2024-07-01')")
        api.Executar("INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt, Qtde_ItensMnt, PrecoUnit_ItensMnt) VALUES (1, 22100, 1, 'I2210', 2, 15.5), (1, 22100, 2, 'J2210', 1, 4)")
        api.Executar("INSERT INTO DescAcrManutencao (NumMnt_DescAcrMnt, NumPatMnt_DescAcrMnt, NumSeq_DescAcrMnt, Tipo_DescAcrMnt, Valor_DescAcrMnt) VALUES (1, 22100, 1, 1, 10), (1, 22100, 2, 0, 5)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I2210', 'Areia'), ('J2210', 'Brita')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I2210', 'un', 1), ('J2210', 'm3', 1), ('J2210', 't', 0)")
        Dim totais = Function(l As Newtonsoft.Json.Linq.JToken) $"{l("Num_Mnt")} {CDbl(l("SubTotal"))} {CDbl(l("TotalAcrescimo"))} {CDbl(l("TotalDesconto"))} {CDbl(l("Total"))}"

        Dim linhas = JArray.Parse(api.Postar("ManutencaoPatrimonio/ObterRelacaoETotaisManutencaoPatrimonio",
            "{""periodo_de"":""2024-05-01"",""periodo_ate"":""2024-05-31"",""status"":""1"",""tipo_manutencao"":"""",""codigo_empresa"":22100,""codigo_obra"":""M2210""}"))(0).First.First.Skip(1)
        Assert.Equal({"1 35 10 5 40 Aprovada"}, linhas.Select(Function(l) totais(l) & " " & CStr(l("DescStatus"))))

        Dim relacao = JArray.Parse(api.Postar("ManutencaoPatrimonio/ObterRelacaoManutencaoEItensManutecao", "{""numero_manutencao"":1,""numero_patrimonio"":22100}"))
        Assert.Equal("1 35 10 5 40", totais(relacao(0)("Manutencao")(1)))
        Assert.Equal("Betoneira 22100", CStr(JArray.Parse(api.Postar("ManutencaoPatrimonio/ConsultaManutencaoPatrimonio", "{""numero_manutencao"":1,""numero_patrimonio"":22100}"))(0).First.First(1)("Complemento_Pat")))
        Assert.Equal({"I2210 Areia un", "J2210 Brita m3"}, relacao(1)("ItensManut").Skip(1).Select(Function(l) $"{l("CodIns_ItensMnt")} {l("Descr_ins")} {l("CodUn_UnIns")}").OrderBy(Function(c) c))
    End Sub

    ''' <summary>
    ''' The assets of a work free (1) or rented (2) with a location row of status 0 to 2 or none, or with no location row at
    ''' all (one never rented), by a complement pattern; a rented one comes with its highest such location, a free one with none.
    ''' </summary>
    <Fact>
    Public Sub PatrimoniosParaManutencaoComALocacao()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat, Complemento_Pat) VALUES " &
                     "(22110, 22110, 'M2211', 'A1', 2, 'Grua 1'), (22111, 22110, 'M2211', 'A2', 1, 'Grua 2'), (22112, 22110, 'M2211', 'A3', 3, 'Grua 3'), (22113, 22110, 'M2211', 'A4', 1, 'Grua 4'), (22114, 22110, 'M2211', 'A5', 1, 'Pa 5')")
        api.Executar("INSERT INTO ItensPatLoc (CodLoc_ItensLoc, EmpLoc_ItensLoc, NumPat_ItensLoc, ObraLoc_ItensLoc, Status_ItensLoc) VALUES " &
                     "(5, 22110, 22110, 'M2211', 1), (7, 22110, 22110, 'M2211', 0), (8, 22110, 22110, 'M2211', 3), (9, 22110, 22111, 'M2211', NULL), (3, 22110, 22112, 'M2211', 1), (4, 22110, 22114, 'M2211', 1)")

        Dim linhas = JArray.Parse(api.Postar("ManutencaoPatrimonio/ConsultaPatrimonioManutencao", "{""codigo_empresa"":22110,""codigo_obra"":""M2211"",""descricao_patrimonio"":""Grua%""}"))(0).First.First.Skip(1)
        Assert.Equal({"A1 7", "A2 null", "A4 null"}, linhas.Select(Function(l) $"{l("CodPat_Pat")} {l("Locacao")}").OrderBy(Function(c) c))
    End Sub

    ''' <summary>An item of a maintenance with a service linked to it, or in a purchase order, can't be deleted, and the answer says so; one with nothing linked can.</summary>
    <Fact>
    Public Sub ItemComServicoVinculadoNaoPodeSerExcluido()
        api.Executar("INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt) VALUES (1, 22120, 1, 'I2212'), (1, 22120, 2, 'J2212')")
        api.Executar("INSERT INTO ServItemManut (CodPes_ServMnt, NumItem_ServMnt, NumMnt_ServMnt, NumPat_ServMnt) VALUES (22120, 1, 1, 22120)")
        api.Executar("INSERT INTO ItensManut (NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt, CodIns_ItensMnt, Empresa_ItensMnt, Obra_ItensMnt, Insumo_ItensMnt, NumPedido_ItensMnt, ItemPed_ItensMnt) " &
                     "VALUES (1, 22120, 3, 'K2212', 22120, 'M2212', 'K2212', 5, 1)")
        Dim validar = Function(item As Integer, insumo As String) JObject.Parse(api.Postar("ManutencaoPatrimonio/ValidarExclusaoItemManutencao",
            $"{{""item_manutencao"":{{""num_itensmnt"":{item},""nummnt_itensmnt"":1,""numpat_itensmnt"":22120,""codins_itensmnt"":""{insumo}""}}}}"))

        Dim recusa = validar(1, "I2212")
        Assert.False(recusa.Value(Of Boolean)("Sucesso"))
        Assert.Contains("serviço(s) vinculado(s)", recusa.Value(Of String)("Mensagem"))
        Assert.Contains("O item K2212 está vinculado a um pedido de compra.", validar(3, "K2212").Value(Of String)("Mensagem"))
        Assert.True(validar(2, "J2212").Value(Of Boolean)("Sucesso"))
    End Sub

    ''' <summary>The maintenances listed up to a day are those registered on that day or before it, not those of the day after.</summary>
    <Fact>
    Public Sub ManutencoesAteUmDiaSemAsDoDiaSeguinte()
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, Status_Mnt, Tipo_mnt, DataCad_Mnt) VALUES " &
                     "(70000, 1, 32765, 'M7000', 1, 0, '2024-05-31'), (70000, 2, 32765, 'M7000', 1, 0, '2024-06-01')")

        Dim linhas = JArray.Parse(api.Postar("ManutencaoPatrimonio/ObterRelacaoETotaisManutencaoPatrimonio",
            "{""periodo_de"":""2024-05-01"",""periodo_ate"":""2024-05-31"",""status"":"""",""tipo_manutencao"":"""",""codigo_empresa"":32765,""codigo_obra"":""M7000""}"))(0).First.First.Skip(1)
        Assert.Equal({"1"}, linhas.Select(Function(l) CStr(l("Num_Mnt"))))
    End Sub

    ''' <summary>
    ''' A maintenance whose only item was saved with no quantity or price (both optional) is read back with its item and
    ''' totals of 0, alone and in its work's list, not answered with a server error.
    ''' </summary>
    <Fact>
    Public Sub ManutencaoComItemSemPrecoTemTotaisZerados()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat) VALUES (40210, 20210, 'M4021', 'P4021')")
        api.Executar("INSERT INTO Manutencao (NumPat_Mnt, Num_Mnt, Empresa_Mnt, Obra_Mnt, Status_Mnt, Tipo_mnt, DataCad_Mnt) VALUES (40210, 1, 20210, 'M4021', 0, 0, '2024-05-10')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I4021', 'Filtro 40210')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I4021', 'un', 1)")
        api.Postar("ManutencaoPatrimonio/GravarItensManutencao", "{""numero_manutencao"":1,""numero_patrimonio"":40210,""itens_manutencao"":[" &
            "{""num_itensmnt"":1,""nummnt_itensmnt"":1,""numpat_itensmnt"":40210,""codins_itensmnt"":""I4021""}]}")
        Dim totais = Function(l As JToken) $"{l("Num_Mnt")} {CDbl(l("SubTotal"))} {CDbl(l("Total"))}"

        Dim relacao = JArray.Parse(api.Postar("ManutencaoPatrimonio/ObterRelacaoManutencaoEItensManutecao", "{""numero_manutencao"":1,""numero_patrimonio"":40210}"))
        Assert.Equal("1 0 0", totais(relacao(0)("Manutencao")(1)))
        Assert.Equal({"I4021 Filtro 40210"}, relacao(1)("ItensManut").Skip(1).Select(Function(l) $"{l("CodIns_ItensMnt")} {l("Descr_ins")}"))
        Dim linhas = JArray.Parse(api.Postar("ManutencaoPatrimonio/ObterRelacaoETotaisManutencaoPatrimonio",
            "{""periodo_de"":""2024-05-01"",""periodo_ate"":""2024-05-31"",""status"":"""",""tipo_manutencao"":"""",""codigo_empresa"":20210,""codigo_obra"":""M4021""}"))(0).First.First.Skip(1)
        Assert.Equal({"1 0 0"}, linhas.Select(totais))
    End Sub
End Class
