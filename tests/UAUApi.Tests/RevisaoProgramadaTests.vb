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
End Class
