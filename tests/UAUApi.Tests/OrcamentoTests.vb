<Collection("Api")>
Public Class OrcamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A level and two items put in a budget service's structure: the level sums its items' quantity and value, and
    ''' the budget is marked to be calculated again.
    ''' </summary>
    <Fact>
    Public Sub EstruturaIncluidaSomaOsItensNoNivelEPedeORecalculo()
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (6000, 'OR1', 1, 'SV1', '01', 10)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('EST1', 'Bloco', 0)")
        api.Executar("INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc, Calculado_orc) VALUES (6000, 'OR1', 1, 'Torre', 1)")
        Dim estrutura = Function(sequencia As String, tipo As Integer, qtde As Double, valor As Double) _
            $"{{""empresa"":6000,""obra"":""OR1"",""numOrcamento"":1,""item"":""01"",""servico"":""SV1"",""sequencia"":""{sequencia}""," &
            $"""tipoEstrutura"":{tipo},""codigo"":""EST1"",""qtde"":{qtde},""valor"":{valor}}}"

        api.Postar("Orcamento/InserirEstruturaServicoDeOrcamento",
                   $"{{""EstruturasDeServicoDeOrcamento"":[{estrutura("1", 0, 0, 0)},{estrutura("1.1", 1, 3, 10)},{estrutura("1.2", 1, 2, 5)}]}}")

        Assert.Equal(5, CInt(api.Executar("SELECT Qtde_eo FROM EstruturaOrca WHERE Obra_eo = 'OR1' AND Sequencia_eo = '1'")))
        Assert.Equal(15, CInt(api.Executar("SELECT Valor_eo FROM EstruturaOrca WHERE Obra_eo = 'OR1' AND Sequencia_eo = '1'")))
        Assert.Equal(0, CInt(api.Executar("SELECT Calculado_orc FROM Orcamento WHERE Obra_orc = 'OR1'")))
    End Sub
End Class
