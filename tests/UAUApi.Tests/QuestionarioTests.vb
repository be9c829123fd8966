Imports Newtonsoft.Json

<Collection("Api")>
Public Class QuestionarioTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new questionnaire is saved with the option ticked, which carries its weight; the unticked option is left out.</summary>
    <Fact>
    Public Sub QuestionarioGravadoGuardaAOpcaoMarcadaComSeuPeso()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (3001, 'Vistoria', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 3001, 'Limpeza', 0, 0, 1, 1)")
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 3001, 1, 'Boa', 0, 1, 0, 2, 0), (2, 3001, 1, 'Ruim', 0, 2, 0, 0, 0)")

        Dim resposta = Function(opcao As Integer, marcada As Boolean) New With {.NumPergForm_Resp = 1, .NumForm_Resp = 3001,
            .IdentQuest_Resp = "Q3001", .NumValResp_Resp = opcao, .ItemRespondido_Resp = marcada, .UsrCad_Resp = "ANA", .DataCad_Resp = "2024-05-02"}
        Dim corpo = JsonConvert.SerializeObject(New With {.ehnova_resposta = True, .quest = New With {.NumForm_Quest = 3001,
            .Identificador_Quest = "Q3001", .DataAplica_Quest = "2024-05-02", .Novo_Quest = True, .UsuarioAtual = "ANA", .ConstanteChave = "Q3001",
            .Perguntas_Quest = {New With {.Num_PergForm = 1, .NumForm_PergForm = 3001, .QtdeRespostas_PergForm = 2,
                .Respostas_PergForm = {resposta(1, True), resposta(2, False)}}}}})

        api.Postar("Questionario/GravarQuestionario", corpo)
        Assert.Equal("ANA", api.Executar("SELECT UsrCad_Quest FROM Questionario WHERE Identificador_Quest = 'Q3001' AND NumForm_Quest = 3001"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RespostasQuest WHERE IdentQuest_Resp = 'Q3001'")))
        Assert.Equal(2D, CDec(api.Executar("SELECT Peso_Resp FROM RespostasQuest WHERE IdentQuest_Resp = 'Q3001' AND NumValResp_Resp = 1")))
    End Sub
End Class
