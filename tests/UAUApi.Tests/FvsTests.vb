Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FvsTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The rows of the first table of a DataSet answer.</summary>
    Private Function Linhas(rota As String, json As String) As IEnumerable(Of JToken)
        Return JArray.Parse(api.Postar("Fvs/" & rota, json))(0).First.First.Skip(1)
    End Function

    ''' <summary>Each person in charge with the number of sheets he answers for.</summary>
    <Fact>
    Public Sub ResponsaveisComAQuantidadeDeFichas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (29710, 'Rui 29710')")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, CodResp_ContServ, Responsavel_ContServ) VALUES (1, 'S29710', 'O2971', 29710, 29710, 'Rui 29710'), (2, 'S29710', 'O2971', 29710, 29710, 'Rui 29710')")
        Dim responsaveis = JArray.Parse(api.Postar("Fvs/BuscarResponsaveis", ""))
        Assert.Equal(2, CInt(responsaveis.Single(Function(r) CInt(r("CodResp_ContServ")) = 29710)("Quantidade")))
    End Sub

    ''' <summary>A service's sheet is stored as approved by the user sent.</summary>
    <Fact>
    Public Sub FichaDoServicoAprovada()
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, Aprovado_ContServ) VALUES (1, 'S29711', 'O2971', 29711, 0)")
        api.Postar("Fvs/AprovarFvsNivelServico", "{""Num_ContServ"":1,""Aprovado_ContServ"":1,""CodServico_ContServ"":""S29711"",""Emp_ContServ"":29711,""Obra_ContServ"":""O2971"",""usuario"":""ana""}")
        Assert.Equal("1 ana", api.Executar("SELECT CAST(Aprovado_ContServ AS VARCHAR) + ' ' + UsrAlt_ContServ FROM RegistroControleServico WHERE CodServico_ContServ = 'S29711'"))
    End Sub

    ''' <summary>The planned services of a work that have quality settings; one without them is left out.</summary>
    <Fact>
    Public Sub ServicosDaObraComControleDeQualidade()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S29712A', 'Reboco 29712', 'M2'), ('S29712B', 'Pintura 29712', 'M2')")
        api.Executar("INSERT INTO ComposicoesSGQ (CodComp_comp) VALUES ('S29712A')")
        api.Executar("INSERT INTO PlanTotal (Empresa_plt, Obra_plt, Item_plt, Serv_plt, Prod_plt, Contrato_plt, Descr_plt) VALUES (29712, 'O2971', '01', 'S29712A', 1, 1, 'Reboco 29712'), (29712, 'O2971', '02', 'S29712B', 1, 1, 'Pintura 29712')")
        Assert.Equal({"S29712A"}, Linhas("ConsultarParaComboServicoPorEmpObra", "{""empresa"":29712,""obra"":""O2971""}").Select(Function(l) CStr(l("Serv_plt"))))
    End Sub

    ''' <summary>The sheets of a service of a work whose origin is the key sent; another origin's is left out.</summary>
    <Fact>
    Public Sub FichasDaOrigemInformada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29713, 'Empresa 29713')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29713, 'O2971', 'Obra 29713')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S29713', 'Forro 29713', 'M2')")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, Origem_ContServ) VALUES (1, 'S29713', 'O2971', 29713, 'CH29713'), (2, 'S29713', 'O2971', 29713, 'OUTRA')")
        Assert.Equal({1}, Linhas("ConsultarFvsExistente", "{""emp_obra"":""29713|O2971"",""servico"":""S29713"",""chave_controle"":""CH29713""}").Select(Function(l) CInt(l("Num_ContServ"))))
    End Sub

    ''' <summary>A service's sheet approved with the right to approve gets its new stage.</summary>
    <Fact>
    Public Sub FichaValidadaEAprovada()
        api.Permitir("SQContServicos")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, Aprovado_ContServ) VALUES (1, 'S29714', 'O2971', 29714, 0)")
        api.Postar("Fvs/ValidarAporvarFvs", "{""regcontserv_info"":{""num_contserv"":1,""codservico_contserv"":""S29714"",""obra_contserv"":""O2971"",""emp_contserv"":29714,""aprovado_contserv"":1},""usuario_logado"":""TESTES""}")
        Assert.Equal(1, CInt(api.Executar("SELECT Aprovado_ContServ FROM RegistroControleServico WHERE CodServico_ContServ = 'S29714'")))
    End Sub

    ''' <summary>A questionnaire at the service's level is refused when the sheet has units or structures.</summary>
    <Fact>
    Public Sub QuestionarioDeServicoRecusadoComUnidades()
        Assert.Contains("nível de serviço", api.Postar("Fvs/VincularQuestionario", "{""nivelaplicfv_s"":0,""temunidade_estrutura"":true,""empresa"":29715,""obra"":""O2971"",""cod_servico"":""S29715"",""numcont_serv"":1}"))
    End Sub

    ''' <summary>A sheet inserted through the route takes the next number of its company and work.</summary>
    <Fact>
    Public Sub FichaInseridaComOProximoNumero()
        api.Permitir("SQContServicos")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ) VALUES (4, 'S29716', 'O2971', 29716)")
        api.Postar("Fvs/GravarFvs", "{""acao_registro"":0,""regcontserv_info"":{""codservico_contserv"":""S29716"",""obra_contserv"":""O2971"",""emp_contserv"":29716,""aprovado_contserv"":0,""tipoorigem_contserv"":0},""usuario_logado"":""TESTES""}")
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM RegistroControleServico WHERE Emp_ContServ = 29716 AND Num_ContServ IN (4, 5)")))
    End Sub

    ''' <summary>The contracts of the works sent, with their company and contractor; one of another work is left out.</summary>
    <Fact>
    Public Sub ContratosDasObras()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29717, 'Empresa 29717')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29717, 'O2971', 'Obra 29717'), (29717, 'O2972', 'Obra 29717B')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (29717, 'Construtora 29717')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, CodPes_cont, Objeto_cont) VALUES (29717, 1, 'O2971', 29717, 'Alvenaria'), (29717, 2, 'O2972', 29717, 'Pintura')")
        Dim contratos = JObject.Parse(api.Postar("Fvs/RetornaContratosPorEmpresaObra", "{""EmpresaObra"":""29717|O2971"",""Page"":1,""PageSize"":10}"))("Lista")
        Assert.Equal({"1 Construtora 29717"}, contratos.Select(Function(c) $"{c("CodigoContrato")} {c("Contratado")}"))
    End Sub

    ''' <summary>A service that does not control sheets is refused to a user without the right to change it.</summary>
    <Fact>
    Public Sub IdentificadorRecusadoParaServicoSemControle()
        Dim resposta = api.Cliente.PostAsync("api/v1/Fvs/RetornaIdentificadorQuest", New StringContent("{""Usuario"":""u29718"",""CodServ"":""S29718"",""CodEmpresa"":""29718"",""CodObra"":""O2971"",""QuestionarioSelecionado"":""""}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("controlar FVS", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>The follow-ups of a work's contracts counted by status (0 open, 1 approved), with the number of contracts.</summary>
    <Fact>
    Public Sub PainelContaAcompanhamentosPorStatus()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29719, 'Empresa 29719')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29719, 'O2971', 'Obra 29719')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Objeto_cont) VALUES (29719, 1, 'O2971', 'Alvenaria')")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (29719, 1, 1, 'S29719', 100, 50)")
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Status_aec) VALUES (29719, 1, 1, 1, 'S29719', 0), (29719, 1, 2, 1, 'S29719', 0), (29719, 1, 3, 1, 'S29719', 1)")
        Dim painel = JObject.Parse(api.Postar("Fvs/RetornaInfoDashboard", "{""EmpresasObras"":[""29719|O2971""],""Usuario"":""TESTES""}"))
        Assert.Equal("2 1 3 1", $"{painel("Abertos")} {painel("Aprovados")} {painel("Servicos")} {painel("Contratos")}")
    End Sub

    ''' <summary>The sheets not made from a follow-up and not approved; an approved one is left out.</summary>
    <Fact>
    Public Sub FichasAvulsasNaoAprovadas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29720, 'Empresa 29720')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29720, 'O2971', 'Obra 29720')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S29720', 'Piso 29720', 'M2')")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, Aprovado_ContServ, Origem_ContServ) VALUES (1, 'S29720', 'O2971', 29720, 0, ''), (2, 'S29720', 'O2971', 29720, 1, '')")
        Dim servicos = JObject.Parse(api.Postar("Fvs/RetornaServicos", "{""EmpresasObras"":[""29720|O2971""],""TipoConsulta"":2,""Page"":1,""PageSize"":10,""Usuario"":""TESTES""}"))("Lista")
        Assert.Equal({1}, servicos.Select(Function(s) CInt(s("NumeroFVS"))))
    End Sub

    ''' <summary>A standalone sheet's execution given as conforming stores it approved with the note and user sent.</summary>
    <Fact>
    Public Sub ExecucaoDaFichaAvulsaGravada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29721, 'Empresa 29721')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29721, 'O2971', 'Obra 29721')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S29721', 'Teto 29721', 'M2')")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Obra_ContServ, Emp_ContServ, Aprovado_ContServ, Origem_ContServ) VALUES (1, 'S29721', 'O2971', 29721, 0, '')")
        api.Postar("Fvs/GravarExecucaoFVS", "{""Execucao"":{""Empresa"":29721,""Obra"":""O2971"",""Servico"":""S29721"",""NumeroFVS"":1,""Conforme"":true,""Observacao"":""Conferido"",""Usuario"":""bia""},""Questionarios"":[]}")
        Assert.Equal("1 Conferido bia", api.Executar("SELECT CAST(Aprovado_ContServ AS VARCHAR) + ' ' + CAST(Anotacao_ContServ AS VARCHAR(20)) + ' ' + UsrAlt_ContServ FROM RegistroControleServico WHERE Emp_ContServ = 29721"))
    End Sub
End Class
