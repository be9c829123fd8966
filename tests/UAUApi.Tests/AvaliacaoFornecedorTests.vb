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

    ''' <summary>An evaluation sent without a questionnaire is saved under the company's next number as a questionnaire evaluation (2) from price evaluation (3).</summary>
    <Fact>
    Public Sub AvaliacaoInseridaComOProximoNumero()
        api.Permitir("SQAVALIACFORNEC")
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (2, 11114, 11114)")
        Dim colunas = {"Num_AvalFor:System.Int32:0", "CodPes_AvalFor:System.Int32:11115", "Doc_AvalFor:System.String:""NF 11115""", "Obs_AvalFor:System.String:""Entrega no prazo""",
            "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:11114", "CodObr_AvalFor:System.String:""""",
            "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""COTACAO 1""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:true"}.
            Select(Function(c) c.Split(":"c))
        Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))

        Assert.Equal("NF 11115 2 3", api.Executar("SELECT Doc_AvalFor + ' ' + CAST(TipoAval_AvalFor AS VARCHAR) + ' ' + CAST(LocalOrigem_AvalFor AS VARCHAR) FROM AvalFornecedor WHERE Emp_AvalFor = 11114 AND CodPes_AvalFor = 11115 AND Num_AvalFor = 3"))
    End Sub
End Class
