<Collection("Api")>
Public Class AvaliacaoFornecedorTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Deleting a supplier's evaluation deletes its questionnaire and answers too, and leaves the supplier's other evaluation.</summary>
    <Fact>
    Public Sub ExcluirAvaliacaoLevaOQuestionarioEAsRespostas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7004, 'Fornecedor Avaliado')")
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 7004, 7000), (2, 7004, 7000)")
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (1, 'AVALFOR 1-7004-7000'), (1, 'AVALFOR 2-7004-7000')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES " &
            "(1, 1, 'AVALFOR 1-7004-7000', 1, 1), (2, 1, 'AVALFOR 1-7004-7000', 1, 2), (1, 1, 'AVALFOR 2-7004-7000', 1, 3)")

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/ExcluirAvaliacaoFornecedorEDependencias", "{""cod_empresa"":7000,""cod_fornecedor"":7004,""numaval_for"":1}"))

        Dim restantes = From numero In {1, 2} Select String.Join(" ", From sql In {
            $"SELECT COUNT(*) FROM AvalFornecedor WHERE CodPes_AvalFor = 7004 AND Emp_AvalFor = 7000 AND Num_AvalFor = {numero}",
            $"SELECT COUNT(*) FROM Questionario WHERE Identificador_Quest = 'AVALFOR {numero}-7004-7000'",
            $"SELECT COUNT(*) FROM RespostasQuest WHERE IdentQuest_Resp = 'AVALFOR {numero}-7004-7000'"} Select api.Executar(sql))
        Assert.Equal({"0 0 0", "1 1 1"}, restantes)
    End Sub

    ''' <summary>A company's next evaluation number is the one after its highest.</summary>
    <Fact>
    Public Sub ProximoNumeroSegueOMaiorDaEmpresa()
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 11110, 11110), (4, 11111, 11110), (9, 11110, 11111)")

        Assert.Equal("5", api.Postar("AvaliacaoFornecedor/GerarProximoNumero", "{""cod_empresa"":""11110""}"))
    End Sub

    ''' <summary>A supplier's questionnaires left without their evaluation are deleted with their answers; one whose evaluation exists stays.</summary>
    <Fact>
    Public Sub QuestionarioSemAvaliacaoEExcluido()
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 11112, 11112)")
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (1, 'AVALFOR 1-11112-11112'), (1, 'AVALFOR 2-11112-11112')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES " &
            "(1, 1, 'AVALFOR 1-11112-11112', 1, 11112), (1, 1, 'AVALFOR 2-11112-11112', 1, 11113)")

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/ExcluirQuestionarioSemAvalForn", "{""fornecedor"":11112}"))

        Assert.Equal("AVALFOR 1-11112-11112", api.Executar("SELECT MAX(Identificador_Quest) FROM Questionario WHERE Identificador_Quest LIKE 'AVALFOR %-11112-%'"))
        Assert.Equal("AVALFOR 1-11112-11112", api.Executar("SELECT MAX(IdentQuest_Resp) FROM RespostasQuest WHERE IdentQuest_Resp LIKE 'AVALFOR %-11112-%'"))
    End Sub
End Class
