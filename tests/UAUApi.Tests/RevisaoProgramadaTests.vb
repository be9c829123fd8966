<Collection("Api")>
Public Class RevisaoProgramadaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' An approved programmed revision of an asset becomes a preventive maintenance of its work, with the revision's
    ''' items but the cleaning ones, and the revision is marked as generated.
    ''' </summary>
    <Fact>
    Public Sub RevisaoAprovadaGeraManutencaoComSeusItens()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('OL3001', 'Oleo 15W40'), ('LP3001', 'Lavagem')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('L', 'Litro')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (3001, 'Caminhoes')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (3001, 'Troca de oleo', 250, 10)",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (3001, 3001, '3001', 'OL3001', 'CAM-1', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (3001, 'ABC1234')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataAlt_RevProg, UsrAlt_RevProg) VALUES (3001, 3001, 1, 0, 2, '2024-05-02', 'ANA')",
            "INSERT INTO ItensRevisaoProgramada (CodRevProg_ItensRevProg, NumPat_ItensRevProg, NumRevProg_ItensRevProg, NumSeq_ItensRevProg, CodIns_ItensRevProg, Quantidade_ItensRevProg, CodUn_ItensRevProg, ValorUnit_ItensRevProg, Tarefa_ItensRevProg, Origem_ItensRevProg, CodSubGrPat_ItensRevProg) VALUES (3001, 3001, 1, 1, 'OL3001', 20, 'L', 30, 0, 0, 3001), (3001, 3001, 1, 2, 'LP3001', 1, 'L', 80, 3, 0, 3001)"}
            api.Executar(comando)
        Next

        api.Postar("RevisaoProgramada/GerarManutencaoPatrimonio", "{""numero_revisao"": 1, ""codigo_revisao"": 3001, ""numero_patrimonio"": 3001, ""usuario"": ""ANA""}")
        Assert.Equal("3001 1", api.Executar("SELECT Obra_Mnt + ' ' + CAST(Tipo_mnt AS VARCHAR) FROM Manutencao WHERE NumPat_Mnt = 3001"))
        Assert.Equal("OL3001 1", api.Executar("SELECT MIN(CodIns_ItensMnt) + ' ' + CAST(COUNT(*) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 3001"))
        Assert.Equal(3, CInt(api.Executar("SELECT Status_RevProg FROM RevisaoProgramada WHERE NumPat_RevProg = 3001")))
    End Sub

    ''' <summary>
    ''' A new programmed revision takes the asset's next number; saving its items updates those sent, inserts the new ones
    ''' and drops a left-out one of origin 2; deleting the revision deletes its items too.
    ''' </summary>
    <Fact>
    Public Sub RevisaoGravadaComItensEExcluida()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11010', 'Oleo'), ('I11011', 'Filtro')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U1101', 'Litro')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (11010, 'Caminhoes')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11010, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (11010, 11, '11010', 'I11010', 'CAM-11', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (11010, 'ABC1101')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (11010, 11010, 1, 0, 0)"}
            api.Executar(comando)
        Next
        api.Postar("RevisaoProgramada/GravarDadosRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":11010,""codrevpat_revprog"":11010,""num_revprog"":0," &
            """programacao_revprog"":0,""status_revprog"":0,""dataprevista_revprog"":""2024-06-01"",""dataalt_revprog"":""2024-03-01"",""usralt_revprog"":""ANA""}}")
        Assert.Equal(2, CInt(api.Executar("SELECT Num_RevProg FROM RevisaoProgramada WHERE NumPat_RevProg = 11010 AND DataPrevista_RevProg = '2024-06-01'")))

        Dim item = Function(sequencia As Integer, insumo As String, quantidade As Integer) "{""codrevprog_itensrevprog"":11010,""numpat_itensrevprog"":11010,""numrevprog_itensrevprog"":2," &
            """numseq_itensrevprog"":" & sequencia & ",""codins_itensrevprog"":""" & insumo & """,""quantidade_itensrevprog"":" & quantidade & ",""codun_itensrevprog"":""U1101""," &
            """valorunit_itensrevprog"":10,""tarefa_itensrevprog"":0,""origem_itensrevprog"":2,""codsubgrpat_itensrevprog"":11010,""dataalt_itensrevprog"":""2024-03-01"",""usralt_itensrevprog"":""ANA""}"
        Dim gravar = Sub(itens As String) api.Postar("RevisaoProgramada/GravarItensRevisaoProgramada",
            "{""numero_revisao"":2,""codigo_revisao"":11010,""numero_patrimonio"":11010,""itens_revisao"":[" & itens & "]}")
        gravar(item(1, "I11010", 20) & "," & item(2, "I11011", 1))
        gravar(item(1, "I11010", 25))
        Assert.Equal("1 25", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(CAST(MAX(Quantidade_ItensRevProg) AS INT) AS VARCHAR) FROM ItensRevisaoProgramada WHERE NumPat_ItensRevProg = 11010")))

        api.Postar("RevisaoProgramada/ExcluirRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":11010,""codrevpat_revprog"":11010,""num_revprog"":2}}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ItensRevisaoProgramada WHERE NumPat_ItensRevProg = 11010")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoProgramada WHERE NumPat_RevProg = 11010")))
    End Sub

    ''' <summary>A programmed revision has generated its maintenance once its status is past approved (3), not while approved (2).</summary>
    <Fact>
    Public Sub ManutencaoGeradaSoAlemDeAprovada()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11012', 'Oleo')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11012, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (11012, 11, '11012', 'I11012', 'CAM-12', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (11012, 'ABC1112')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (11012, 11012, 1, 0, 3), (11012, 11012, 2, 0, 2)"}
            api.Executar(comando)
        Next
        Dim gerada = Function(numero As Integer) api.Postar("RevisaoProgramada/ManutencaoGerada", "{""numero_revisao"":" & numero & ",""codigo_revisao"":11012,""numero_patrimonio"":11012}")

        Assert.Equal({"true", "false"}, {gerada(1), gerada(2)})
    End Sub
End Class
