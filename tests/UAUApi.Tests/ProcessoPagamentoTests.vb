Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ProcessoPagamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The open installments of a work's payment processes paid in the period, each with its value plus addition less discount.</summary>
    <Fact>
    Public Sub ParcelasAbertasDoPeriodoComValorAPagar()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (3002, 'Tres mil e dois')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (3002, '3002', 'Torre', 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (3002, 'Fornecedora Alfa', 1)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, CodForn_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (3002, '3002', 1, 3002, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, DtVencParc_Proc, DtPagParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES " &
                     "(3002, '3002', 1, 1, 0, '2024-06-10', '2024-06-10', 1000, 50, 20, ''), (3002, '3002', 1, 2, 0, '2024-08-10', '2024-08-10', 1000, 0, 0, ''), (3002, '3002', 1, 3, 1, '2024-06-12', '2024-06-12', 500, 0, 0, '')")

        Dim linhas = JArray.Parse(api.Postar("ProcessoPagamento/ConsultarProcessosPagamento", "{""empresa_obra"": ""3002|3002"", ""periodo_inicio"": ""2024-06-01"", " &
                                             """periodo_fim"": ""2024-06-30"", ""codigo_departamento"": """"}"))(0)("MyTable").Skip(1)
        Assert.Equal({"1 1030 Fornecedora Alfa"}, linhas.Select(Function(l) $"{l("NumParc_Proc")} {CDec(l("ValPagar"))} {l("NomeFornecedor")}"))
    End Sub

    ''' <summary>An installment approved for emission is recorded with who approved it, and the installment is marked approved.</summary>
    <Fact>
    Public Sub ParcelaAprovadaRegistraQuemAprovou()
        PermitirAprovar("ANA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (3003, 'Tres mil e tres')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (3003, '3003', 'Torre', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (3003, '3003', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, DtVencParc_Proc, DtPagParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES (3003, '3003', 1, 1, 0, '2024-06-10', '2024-06-10', 1000, 0, 0, '')")

        api.Postar("ProcessoPagamento/AprovarProcesso", "{""cod_empresa"": 3003, ""cod_obra"": ""3003"", ""numero_processo"": ""1"", ""numero_parcela"": ""1"", " &
                   """tipo_processo"": 0, ""aprovaro_processo"": 1, ""login_usuario"": ""ANA""}")
        Assert.Equal("ANA", api.Executar("SELECT Quem_apv FROM AprovEmissao WHERE Empresa_apv = 3003 AND Obra_apv = '3003' AND NumProc_apv = 1 AND NumParc_apv = 1"))
        Assert.Equal(1, CInt(api.Executar("SELECT ConfEmissao_Proc FROM Parc_Proc WHERE Empresa_proc = 3003 AND NumParc_Proc = 1")))
    End Sub

    ''' <summary>
    ''' An approval is held to the user's approval limit (type 16) by the amount to pay, as the list of installments to
    ''' approve is: 300 plus 100 of additions (400) over a limit of 350 is refused and nothing is recorded.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoAcimaDaAlcadaPeloValorAPagarRecusada()
        PermitirAprovar("U17701")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (17701, 'Empresa 17701')")
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES (17701, 'U17701', 16, 350)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (17701, '17701', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, ConfEmissao_Proc) VALUES (17701, '17701', 1, 1, 0, 300, 100, 0, 0)")
        Dim resposta = api.Cliente.PostAsync("api/v1/ProcessoPagamento/AprovarProcesso", New StringContent(
            "{""cod_empresa"":17701,""cod_obra"":""17701"",""numero_processo"":""1"",""numero_parcela"":""1"",""tipo_processo"":0,""aprovaro_processo"":1,""login_usuario"":""U17701""}",
            Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Valor do processo: 400", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 17701")))
    End Sub

    ''' <summary>An installment's payment remark is changed, and the process's department is moved to another.</summary>
    <Fact>
    Public Sub ObservacaoDaParcelaEDepartamentoDoProcessoAlterados()
        api.Permitir("FIANALISE")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, ObsPag_Proc) VALUES (11100, 'P1110', 1, 1, 'Antiga'), (11100, 'P1110', 1, 2, 'Outra')")
        api.Executar("INSERT INTO DadosProcParam (Empresa_ProcPar, Obra_ProcPar, NumProc_ProcPar, CodDepartamento_ProcPar) VALUES (11100, 'P1110', 1, 'D1')")

        Assert.Equal("true", api.Postar("ProcessoPagamento/AlterarProcessoPagamentoObservacao", "{""codigo_empresa"":11100,""codigo_obra"":""P1110"",""numero_processo"":1,""numero_parcela"":1,""observacao"":""Pagar na entrega""}"))
        Assert.Equal("Outra|Pagar na entrega", api.Executar("SELECT MIN(ObsPag_Proc) + '|' + MAX(ObsPag_Proc) FROM Parc_Proc WHERE Empresa_proc = 11100"))

        Assert.Equal("true", api.Postar("ProcessoPagamento/AlterarProcessoPagamentoDepartamento", "{""codigo_empresa"":11100,""codigo_obra"":""P1110"",""numero_processo"":1,""codigo_departamento"":""D2""}"))
        Assert.Equal("D2", api.Executar("SELECT CodDepartamento_ProcPar FROM DadosProcParam WHERE Empresa_ProcPar = 11100"))
    End Sub

    ''' <summary>
    ''' Installments sent to approve their value get the V mark (D becomes DV) with who approved; those sent not to approve
    ''' lose it (QV becomes Q).
    ''' </summary>
    <Fact>
    Public Sub ValorDasParcelasAprovadoEDesaprovado()
        api.Permitir("FIV")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16020, 'Dezesseis mil')")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (16020, 'V1600', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES " &
                     "(16020, 'V1600', 1, 1, 0, 1000, 0, 0, 'D'), (16020, 'V1600', 1, 2, 0, 1000, 0, 0, 'QV')")
        Dim parcela = Function(numero As Integer, aprovar As Boolean) New With {.codigoEmpresaValue = 16020, .codigoObraValue = "V1600", .numeroProcessoValue = 1,
            .numeroParcelaValue = numero, .confirmarAprovacaoValue = aprovar, .codigoDepartamentoValue = ""}

        api.Postar("ProcessoPagamento/AlterarProcessoPagamentoV", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.processospagamentos_a_aprovar = {parcela(1, True), parcela(2, False)}}))

        Assert.Equal({"1 DV", "2 Q"}, From numero In {1, 2} Select $"{numero} {api.Executar($"SELECT Conf_Proc FROM Parc_Proc WHERE Empresa_proc = 16020 AND NumParc_Proc = {numero}")}")
    End Sub

    ''' <summary>
    ''' An approval is refused with its reason when the approval value is none of 0, 1, 2; when the installment does not
    ''' exist; and when the installment is already paid or sent to the bank (status 2). Nothing is recorded.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoRecusadaPorValorParcelaInexistenteOuPaga()
        PermitirAprovar("ANA")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, ConfEmissao_Proc) VALUES (31200, 'P3120', 1, 1, 0, 100, 0), (31200, 'P3120', 1, 2, 2, 100, 0)")
        Dim aprovar = Function(parcela As Integer, aprovacao As Integer) api.Cliente.PostAsync("api/v1/ProcessoPagamento/AprovarProcesso", New StringContent(
            $"{{""cod_empresa"":31200,""cod_obra"":""P3120"",""numero_processo"":""1"",""numero_parcela"":""{parcela}"",""tipo_processo"":0,""aprovaro_processo"":{aprovacao},""login_usuario"":""ANA""}}",
            Text.Encoding.UTF8, "application/json")).Result
        Dim respostas = {aprovar(1, 5), aprovar(3, 1), aprovar(2, 1)}

        Assert.All(respostas, Sub(r) Assert.Equal(Net.HttpStatusCode.BadRequest, r.StatusCode))
        Assert.Equal({"O parâmetro 'aprovar_processo' só receberá os valores [0 - Não], [1 - Sim] ou [2 - Reprovado].",
                     "O processo: 1 da empresa: 31200 obra: P3120 selecionado já foi atualizado por outro usuário ou outro processo do UAU.",
                     "O processo: 1 da empresa: 31200 obra: P3120 selecionado já está pago ou enviado ao banco. Não é possível alterar a aprovação."},
                     respostas.Select(Function(r) r.Content.ReadAsStringAsync().Result))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 31200")))
    End Sub

    ''' <summary>
    ''' The open installments of the period filtered by department with those to approve only (an installment whose value
    ''' is approved, V, left out), and by a range of values to pay.
    ''' </summary>
    <Fact>
    Public Sub ParcelasPorDepartamentoAAprovarEFaixaDeValor()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31204, 'Trinta e um mil')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (31204, 'P3124', 'Torre', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (31204, 'P3124', 1, 1, 0), (31204, 'P3124', 2, 1, 0), (31204, 'P3124', 3, 1, 0)")
        api.Executar("INSERT INTO DadosProcParam (Empresa_ProcPar, Obra_ProcPar, NumProc_ProcPar, CodDepartamento_ProcPar) VALUES (31204, 'P3124', 1, 'D1'), (31204, 'P3124', 2, 'D1'), (31204, 'P3124', 3, 'D2')")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, DtPagParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES " &
                     "(31204, 'P3124', 1, 1, 0, '2024-06-10', 1000, 0, 0, 'D'), (31204, 'P3124', 2, 1, 0, '2024-06-10', 200, 0, 0, 'DV'), (31204, 'P3124', 3, 1, 0, '2024-06-10', 500, 0, 0, '')")
        Dim processos = Function(filtro As String) JArray.Parse(api.Postar("ProcessoPagamento/ConsultarProcessosPagamento", "{""empresa_obra"":""31204|P3124"",""periodo_inicio"":""2024-06-01""," &
            """periodo_fim"":""2024-06-30""," & filtro & "}"))(0)("MyTable").Skip(1).Select(Function(l) CInt(l("Num_Proc")))

        Assert.Equal({1}, processos("""codigo_departamento"":""D1"",""mostrarprocessospagamento_a_aprovar"":true"))
        Assert.Equal({3}, processos("""codigo_departamento"":"""",""valor_inicial"":300,""valor_final"":800"))
    End Sub

    ''' <summary>
    ''' Installments whose value approval is refused are answered as not confirmed with the reason and keep their mark: one
    ''' already confirmed for emission, and one above the user's value-approval limit (14).
    ''' </summary>
    <Fact>
    Public Sub ValorDeParcelaConfirmadaOuAcimaDaAlcadaNaoEAprovado()
        api.Permitir("FIV")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31205, 'Empresa 31205')")
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES (31205, 'TESTES', 14, 500)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (31205, 'V3120', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES " &
                     "(31205, 'V3120', 1, 1, 1, 100, 0, 0, 'D'), (31205, 'V3120', 1, 2, 0, 1000, 0, 0, 'D')")
        Dim parcela = Function(numero As Integer) New With {.codigoEmpresaValue = 31205, .codigoObraValue = "V3120", .numeroProcessoValue = 1,
            .numeroParcelaValue = numero, .confirmarAprovacaoValue = True, .codigoDepartamentoValue = ""}

        Dim recusas = JArray.Parse(api.Postar("ProcessoPagamento/AlterarProcessoPagamentoV", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.processospagamentos_a_aprovar = {parcela(1), parcela(2)}})))

        Assert.Equal("Processo já confirmado para emissão de pagamento. Não poderá alterar DVQ.", CStr(recusas(0)("mensagemInconsistencia")))
        Assert.EndsWith("Valor permitido no controle de alçada é inferior ao valor do Processo.", CStr(recusas(1)("mensagemInconsistencia")))
        Assert.Equal("D|D", api.Executar("SELECT MIN(Conf_Proc) + '|' + MAX(Conf_Proc) FROM Parc_Proc WHERE Empresa_proc = 31205"))
    End Sub

    ''' <summary>
    ''' An installment whose value another user approved meanwhile (already V), or whose approval another user took off (no
    ''' V), is answered as not confirmed with that reason, and keeps its mark.
    ''' </summary>
    <Fact>
    Public Sub ValorJaAprovadoOuDesaprovadoPorOutroUsuarioNaoEConfirmado()
        api.Permitir("FIV")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (13250, 'Empresa 13250')")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (13250, 'V1325', 1, 1, 0), (13250, 'V1325', 2, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES " &
                     "(13250, 'V1325', 1, 1, 0, 1000, 0, 0, 'DV'), (13250, 'V1325', 2, 1, 0, 1000, 0, 0, 'Q')")
        Dim parcela = Function(processo As Integer, aprovar As Boolean) New With {.codigoEmpresaValue = 13250, .codigoObraValue = "V1325", .numeroProcessoValue = processo,
            .numeroParcelaValue = 1, .confirmarAprovacaoValue = aprovar, .codigoDepartamentoValue = ""}

        Dim recusas = JArray.Parse(api.Postar("ProcessoPagamento/AlterarProcessoPagamentoV", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.processospagamentos_a_aprovar = {parcela(1, True), parcela(2, False)}})))

        Assert.Equal({"1 Já foi aprovado por outro usuário", "2 A parcela já foi desaprovada por outro usuário"}, recusas.Select(Function(r) $"{r("numeroProcessoValue")} {r("mensagemInconsistencia")}"))
        Assert.Equal("DV|Q", api.Executar("SELECT MIN(Conf_Proc) + '|' + MAX(Conf_Proc) FROM Parc_Proc WHERE Empresa_proc = 13250"))
    End Sub

    ''' <summary>A blank payment remark clears the installment's remark.</summary>
    <Fact>
    Public Sub ObservacaoEmBrancoLimpaADaParcela()
        api.Permitir("FIANALISE")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, ObsPag_Proc) VALUES (31206, 'P3126', 1, 1, 'Antiga')")

        Assert.Equal("true", api.Postar("ProcessoPagamento/AlterarProcessoPagamentoObservacao", "{""codigo_empresa"":31206,""codigo_obra"":""P3126"",""numero_processo"":1,""numero_parcela"":1,""observacao"":""  ""}"))
        Assert.Equal(DBNull.Value, api.Executar("SELECT ObsPag_Proc FROM Parc_Proc WHERE Empresa_proc = 31206"))
    End Sub

    ''' <summary>An approval taken back (aprovaro_processo 0) by the one who gave it removes that approval, and the installment is not approved.</summary>
    <Fact>
    Public Sub AprovacaoDesfeitaRemoveAAprovacaoDoUsuario()
        PermitirAprovar("ANA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32757, 'Empresa 32757')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32757, 'H3B', 'Torre', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (32757, 'H3B', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES (32757, 'H3B', 1, 1, 0, 800, 0, 0, '')")
        Dim aprovar = Sub(aprovacao As Integer) api.Postar("ProcessoPagamento/AprovarProcesso", "{""cod_empresa"": 32757, ""cod_obra"": ""H3B"", ""numero_processo"": ""1"", ""numero_parcela"": ""1"", " &
                                                           $"""tipo_processo"": 0, ""aprovaro_processo"": {aprovacao}, ""login_usuario"": ""ANA""}}")
        aprovar(1)
        aprovar(0)

        Assert.Equal("0 0", api.Executar("SELECT CAST((SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 32757) AS VARCHAR) + ' ' + CAST(ConfEmissao_Proc AS VARCHAR) FROM Parc_Proc WHERE Empresa_proc = 32757"))
    End Sub

    ''' <summary>
    ''' An approval is checked for the user it is recorded for: one asked for U72010, who has no right in FICHEQUEEMISSAO, is
    ''' refused with the permission message and nothing is recorded, though the API's login has every right there.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoRecusadaAoUsuarioSemDireitoDeAprovar()
        api.Permitir("FICHEQUEEMISSAO")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U72010', 'Sem direito')")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, ConfEmissao_Proc) VALUES (32766, 'P7201', 1, 1, 0, 100, 0)")
        Dim resposta = api.Cliente.PostAsync("api/v1/ProcessoPagamento/AprovarProcesso", New StringContent(
            "{""cod_empresa"":32766,""cod_obra"":""P7201"",""numero_processo"":""1"",""numero_parcela"":""1"",""tipo_processo"":0,""aprovaro_processo"":1,""login_usuario"":""U72010""}",
            Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Usuário(a): U72010.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 32766")))
    End Sub

    ''' <summary>
    ''' The value range suggested to the API's login for value approvals (limits of type 14): the highest limit of a user
    ''' sharing a department with it that stays below its own highest, then its own highest; a colleague above the login's
    ''' own, a user of another department and a limit of another type are left out.
    ''' </summary>
    <Fact>
    Public Sub FaixaDeValorSugeridaPelosColegasDoDepartamento()
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul) VALUES ('TESTES', '27500'), ('U27500', '27500'), ('U27501', '27500'), ('U27502', '27501')")
        api.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES (27500, 'TESTES', 14, 900000000000), (27500, 'U27500', 14, 800000000000), " &
                     "(27500, 'U27501', 14, 950000000000), (27500, 'U27502', 14, 850000000000), (27500, 'U27500', 16, 870000000000)")

        Assert.Equal({800000000000.0, 900000000000.0}, JArray.Parse(api.Postar("ProcessoPagamento/ConsultarFaixaValorUsuario", "{}")).Select(Function(v) CDbl(v)))
    End Sub

    ''' <summary>Every department is listed, active or not, with its description.</summary>
    <Fact>
    Public Sub TodosOsDepartamentosListados()
        api.Executar("INSERT INTO Departamentos (Cod_cad, Descr_cad, AtInat_Cad) VALUES ('27502', 'Compras 27502', 0), ('27503', 'Antigo 27503', 1)")

        Dim departamentos = CType(JArray.Parse(api.Postar("ProcessoPagamento/ConsultarTodosDepartamentos", "{}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("27502 Compras 27502 0|27503 Antigo 27503 1", String.Join("|", departamentos.Where(Function(l) {"27502", "27503"}.Contains(CStr(l("Cod_cad")))).
            Select(Function(l) $"{l("Cod_cad")} {l("Descr_cad")} {l("AtInat_Cad")}").OrderBy(Function(t) t)))
    End Sub

    ''' <summary>The departments of the API's login are listed with their description; a department only another user belongs to is left out.</summary>
    <Fact>
    Public Sub DepartamentosDoUsuarioListados()
        api.Executar("INSERT INTO Departamentos (Cod_cad, Descr_cad) VALUES ('27504', 'Obras 27504'), ('27505', 'Vendas 27505')")
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul) VALUES ('TESTES', '27504'), ('U27505', '27505')")

        Dim departamentos = CType(JArray.Parse(api.Postar("ProcessoPagamento/ConsultarDepartamentosUsuario", "{}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("27504 Obras 27504", String.Join("|", departamentos.Where(Function(l) {"27504", "27505"}.Contains(CStr(l("Cod_cad")))).Select(Function(l) $"{l("Cod_cad")} {l("Descr_cad")}")))
    End Sub

    ''' <summary>
    ''' The approvals of an installment's emission are listed with who approved, the approver's position and department
    ''' described (none given: "null"); the approvals of another installment and of another process are left out.
    ''' </summary>
    <Fact>
    Public Sub AprovacoesDaEmissaoDaParcela()
        api.Executar("INSERT INTO Cargos (Cod_cad, Descr_cad) VALUES ('27506', 'Gerente 27506')")
        api.Executar("INSERT INTO Departamentos (Cod_cad, Descr_cad) VALUES ('27506', 'Financeiro 27506')")
        api.Executar("INSERT INTO AprovEmissao (Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, Quem_apv, DataAprov_apv, CodCargo_apv, CodDep_apv) VALUES " &
                     "(27506, 1, 1, '27506', 'U27506', '2024-06-10', '27506', '27506'), (27506, 1, 1, '27506', 'U27507', '2024-06-11', NULL, NULL), " &
                     "(27506, 1, 2, '27506', 'U27508', '2024-06-12', NULL, NULL), (27506, 2, 1, '27506', 'U27509', '2024-06-12', NULL, NULL)")

        Dim aprovacoes = CType(JArray.Parse(api.Postar("ProcessoPagamento/ConsultarAprovacaoEmissao", "{""empresa"":27506,""obra"":""27506"",""numero_processo"":1,""numero_parcela"":1}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("U27506 Gerente 27506 Financeiro 27506 Emissão|U27507 null null Emissão", String.Join("|", aprovacoes.Select(Function(l) $"{l("Quem_apv")} {l("DescrCargo_apv")} {l("DescrDepartamento_apv")} {l("Tipo")}").OrderBy(Function(t) t)))
    End Sub

    ''' <summary>
    ''' A process's items are listed with the process number and each item's description: from the contract's item for a
    ''' contract's service, from the general inputs for an input; an item of another process is left out.
    ''' </summary>
    <Fact>
    Public Sub ItensDoProcessoComDescricao()
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (27508, '27508', 1, 1, 27508), (27508, '27508', 2, 1, 27508)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Descr_itens, Qtde_itens, Preco_itens) VALUES (27508, 27508, 1, 'S27508', 'Pintura do contrato', 10, 20)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I27508', 'Cimento 27508')")
        api.Executar("INSERT INTO Itens_Proc (Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item, QtdeProc_Item, ValUnitProc_Item, SubTotal_Item, Total_Item) VALUES " &
                     "(27508, 1, '27508', 'I27508', 4, 25, 100, 100), (27508, 1, '27508', 'S27508', 10, 20, 200, 200), (27508, 2, '27508', 'I27508', 1, 25, 25, 25)")

        Dim itens = CType(JArray.Parse(api.Postar("ProcessoPagamento/ConsultarItensProcessosPagamento", "{""codigo_empresa"":27508,""codigo_obra"":""27508"",""numero_processo"":1,""codigo_contrato"":27508}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("I27508 1 100 Cimento 27508|S27508 1 200 Pintura do contrato", String.Join("|", itens.Select(Function(l) $"{l("CodInsProc_Item")} {l("Num_proc")} {CDbl(l("Total_Item"))} {l("Descricao")}").OrderBy(Function(t) t)))
    End Sub

    ''' <summary>
    ''' The installments the signed-in user is to approve in one work of a company: open to issue (status 1), not approved
    ''' yet, in a work the user may reach, each with its value to pay and supplier; an installment not yet open, one the user
    ''' approved already and those of the company's other works are left out.
    ''' </summary>
    <Fact>
    Public Sub ParcelasAAprovarDaObra()
        ParcelasAAprovar(ApiFixture.Usuario, 27510)

        Dim parcelas = CType(JArray.Parse(api.Postar("ProcessoPagamento/ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra", $"{{""login_usuario"":""{ApiFixture.Usuario}"",""limit"":10,""where_clausule"":"" 1 = 1""," &
            """empresa"":27510,""obra"":""27510""}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("1 1 100 Fornecedor 27510", String.Join("|", parcelas.Select(Function(l) $"{l("Num_Proc")} {l("NumParc_Proc")} {CDbl(l("ValPagar"))} {l("NomeFornecedor")}")))
    End Sub

    ''' <summary>
    ''' The count and total of the installments the signed-in user is to approve, over every work the user may reach: a
    ''' company's installments to approve add their count and total to those of the user's other works.
    ''' </summary>
    <Fact>
    Public Sub ContagemDasParcelasAAprovar()
        Dim valor = Function(t As JToken) If(t.Type = JTokenType.Float OrElse t.Type = JTokenType.Integer, CDbl(t), 0)
        Dim contar = Function() CType(JArray.Parse(api.Postar("ProcessoPagamento/ContaProcessoEmissaoPagamentoResumido", $"{{""login_usuario"":""{ApiFixture.Usuario}""}}"))(0).First, JProperty).Value(1)
        Dim antes = contar()
        ParcelasAAprovar(ApiFixture.Usuario, 27520)

        Dim total = contar()
        Assert.Equal("2 400", $"{CInt(total("Quantidade")) - CInt(antes("Quantidade"))} {Math.Round(valor(total("ValTotProc")) - valor(antes("ValTotProc")), 2)}")
    End Sub

    ''' <summary>The count and total of the installments the signed-in user is to approve, by work, each work with its company and description.</summary>
    <Fact>
    Public Sub ContagemDasParcelasAAprovarPorObra()
        ParcelasAAprovar(ApiFixture.Usuario, 27530)

        Dim obras = CType(JArray.Parse(api.Postar("ProcessoPagamento/ContaProcessoEmissaoPagamentoPorObra", $"{{""login_usuario"":""{ApiFixture.Usuario}""}}"))(0).First, JProperty).Value.Skip(1)
        Assert.Equal("27530 Empresa 27530 27530 Obra 27530 1 100|27530 Empresa 27530 27531 Obra 27531 1 300",
                     String.Join("|", obras.Where(Function(l) CInt(l("codEmpresa")) = 27530).Select(Function(l) $"{l("codEmpresa")} {l("descricaoEmpresa")} {l("codObra")} {l("descricaoObra")} {l("quantidade")} {CDbl(l("valor"))}").OrderBy(Function(t) t)))
    End Sub

    ''' <summary>
    ''' The installments to approve, their count and their count by work are those of the signed-in user, not of another login
    ''' the request names: that user's installments to approve are neither listed nor counted.
    ''' </summary>
    <Fact>
    Public Sub ParcelasAAprovarDeOutroLoginNaoListadasNemContadas()
        Dim contar = Function() api.Postar("ProcessoPagamento/ContaProcessoEmissaoPagamentoResumido", "{""login_usuario"":""U27550""}")
        Dim antes = contar()
        ParcelasAAprovar("U27550", 27550)

        Assert.Equal(antes, contar())
        Assert.DoesNotContain("Fornecedor 27550", api.Postar("ProcessoPagamento/ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra", "{""login_usuario"":""U27550"",""limit"":10,""where_clausule"":"" 1 = 1""," &
            """empresa"":27550,""obra"":""27550""}"))
        Assert.DoesNotContain("Empresa 27550", api.Postar("ProcessoPagamento/ContaProcessoEmissaoPagamentoPorObra", "{""login_usuario"":""U27550""}"))
    End Sub

    ''' <summary>
    ''' The approval of an installment already approved is refused as such; that of an installment the user may approve
    ''' passes with no message and records nothing.
    ''' </summary>
    <Fact>
    Public Sub ValidacaoDaAprovacaoDaParcela()
        PermitirAprovar("U27540")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (27540, 'Empresa 27540')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (27540, '27540', 'Obra 27540', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (27540, '27540', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, ConfEmissao_Proc) VALUES " &
                     "(27540, '27540', 1, 1, 0, 100, 0, 0, 1), (27540, '27540', 1, 2, 0, 100, 0, 0, 0)")
        api.Executar("INSERT INTO AprovEmissao (Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, Quem_apv, DataAprov_apv) VALUES (27540, 1, 1, '27540', 'U27541', '2024-06-10')")
        Dim validar = Function(parcela As Integer) api.Cliente.PostAsync("api/v1/ProcessoPagamento/ValidarAprovacaoProcesso", New StringContent("{""cod_empresa"":27540,""cod_obra"":""27540"",""numero_processo"":""1""," &
            $"""numero_parcela"":""{parcela}"",""tipo_processo"":0,""login_usuario"":""U27540"",""aprovar_processo"":1}}", Text.Encoding.UTF8, "application/json")).Result

        Dim aprovada = validar(1)
        Assert.Equal(Net.HttpStatusCode.BadRequest, aprovada.StatusCode)
        Assert.Equal("O processo selecionado já foi aprovado.", aprovada.Content.ReadAsStringAsync().Result)
        Assert.Equal("", validar(2).Content.ReadAsStringAsync().Result)
        Assert.Equal("1 0", api.Executar("SELECT CAST((SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 27540) AS VARCHAR) + ' ' + CAST(ConfEmissao_Proc AS VARCHAR) FROM Parc_Proc WHERE Empresa_proc = 27540 AND NumParc_Proc = 2"))
    End Sub

    ''' <summary>
    ''' A user's installments in a company: in the works empresa and empresa + 1, which the user may reach, installment 1 of
    ''' process 1 (90 + 20 - 10) and of process 3 (300) are to approve; installment 2 of process 1 is not open yet, process
    ''' 2 the user approved already, process 5 (500) is above the user's approval limit (type 16, 350) in the company, and
    ''' process 4 is of the work empresa + 2, which the user may not reach.
    ''' </summary>
    Private Sub ParcelasAAprovar(usuario As String, empresa As Integer)
        Dim obra = Function(n As Integer) CStr(empresa + n)
        api.Executar($"INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES ({empresa}, 'Empresa {empresa}')")
        api.Executar($"INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES ({empresa}, '{obra(0)}', 'Obra {obra(0)}', 0), ({empresa}, '{obra(1)}', 'Obra {obra(1)}', 0), ({empresa}, '{obra(2)}', 'Obra {obra(2)}', 0)")
        api.Executar($"INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('{usuario}', {empresa}, '{obra(0)}'), ('{usuario}', {empresa}, '{obra(1)}')")
        api.Executar($"INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES ({empresa}, 'Fornecedor {empresa}')")
        api.Executar($"INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, CodForn_Proc, TipoDoc_Proc, Contrato_Proc) VALUES ({empresa}, '{obra(0)}', 1, {empresa}, 1, 0), " &
                     $"({empresa}, '{obra(0)}', 2, {empresa}, 1, 0), ({empresa}, '{obra(1)}', 3, {empresa}, 1, 0), ({empresa}, '{obra(2)}', 4, {empresa}, 1, 0), ({empresa}, '{obra(1)}', 5, {empresa}, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, DtPagParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, ConfEmissao_Proc) VALUES " &
                     $"({empresa}, '{obra(0)}', 1, 1, 1, '2024-06-10', 90, 20, 10, 0), ({empresa}, '{obra(0)}', 1, 2, 0, '2024-07-10', 100, 0, 0, 0), ({empresa}, '{obra(0)}', 2, 1, 1, '2024-06-10', 200, 0, 0, 0), " &
                     $"({empresa}, '{obra(1)}', 3, 1, 1, '2024-06-10', 300, 0, 0, 0), ({empresa}, '{obra(2)}', 4, 1, 1, '2024-06-10', 400, 0, 0, 0), ({empresa}, '{obra(1)}', 5, 1, 1, '2024-06-10', 500, 0, 0, 0)")
        api.Executar($"INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc) VALUES ({empresa}, '{usuario}', 16, 350)")
        api.Executar($"INSERT INTO AprovEmissao (Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, Quem_apv, DataAprov_apv) VALUES ({empresa}, 2, 1, '{obra(0)}', '{usuario}', '2024-06-01')")
    End Sub

    ''' <summary>
    ''' An installment already approved is not approved again: a second approval is refused as already approved, and the
    ''' installment keeps its one approval and stays approved for emission.
    ''' </summary>
    <Fact>
    Public Sub ParcelaJaAprovadaNaoEAprovadaDeNovo()
        PermitirAprovar("ANA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (26100, 'Empresa 26100')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (26100, '26100', 'Torre', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (26100, '26100', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, DtVencParc_Proc, DtPagParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Conf_Proc) VALUES (26100, '26100', 1, 1, 0, '2024-06-10', '2024-06-10', 1000, 0, 0, '')")
        Dim aprovar = Function() api.Cliente.PostAsync("api/v1/ProcessoPagamento/AprovarProcesso", New StringContent(
            "{""cod_empresa"":26100,""cod_obra"":""26100"",""numero_processo"":""1"",""numero_parcela"":""1"",""tipo_processo"":0,""aprovaro_processo"":1,""login_usuario"":""ANA""}",
            Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.OK, aprovar().StatusCode)
        Dim segunda = aprovar()

        Assert.Equal(Net.HttpStatusCode.BadRequest, segunda.StatusCode)
        Assert.Equal("O processo selecionado já foi aprovado.", segunda.Content.ReadAsStringAsync().Result)
        Assert.Equal("1 1", api.Executar("SELECT CAST((SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 26100) AS VARCHAR) + ' ' + CAST(ConfEmissao_Proc AS VARCHAR) FROM Parc_Proc WHERE Empresa_proc = 26100"))
    End Sub

    ''' <summary>
    ''' The approval of an installment approved and then paid is not taken back: the take-back is refused as paid, as for
    ''' an installment not yet approved, and the installment keeps its approval and stays approved for emission.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoDeParcelaPagaNaoEDesfeita()
        PermitirAprovar("ANA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (3500, 'Empresa 3500')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (3500, '35010', 'Torre', 0)")
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (3500, '35010', 1, 1, 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, ConfEmissao_Proc, UsrConfEmiss_Proc) VALUES (3500, '35010', 1, 1, 2, 1000, 0, 0, 1, 'ANA')")
        api.Executar("INSERT INTO AprovEmissao (Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, Quem_apv, DataAprov_apv) VALUES (3500, 1, 1, '35010', 'ANA', '2024-06-10')")

        Dim resposta = api.Cliente.PostAsync("api/v1/ProcessoPagamento/AprovarProcesso", New StringContent(
            "{""cod_empresa"":3500,""cod_obra"":""35010"",""numero_processo"":""1"",""numero_parcela"":""1"",""tipo_processo"":0,""aprovaro_processo"":0,""login_usuario"":""ANA""}",
            Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Equal("O processo: 1 da empresa: 3500 obra: 35010 selecionado já está pago ou enviado ao banco. Não é possível alterar a aprovação.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("1 1", api.Executar("SELECT CAST((SELECT COUNT(*) FROM AprovEmissao WHERE Empresa_apv = 3500 AND Obra_apv = '35010') AS VARCHAR) + ' ' + CAST(ConfEmissao_Proc AS VARCHAR) FROM Parc_Proc WHERE Empresa_proc = 3500 AND Obra_Proc = '35010'"))
    End Sub

    ''' <summary>An installment's emission approvals are those of its own process and installment, each with who approved it, told as emission.</summary>
    <Fact>
    Public Sub AprovacoesDaEmissaoSaoDaPropriaParcela()
        api.Executar("INSERT INTO AprovEmissao (Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, Quem_apv, DataAprov_apv) VALUES " &
                     "(29510, 1, 1, '29510', 'ANA', '2024-06-01'), (29510, 1, 1, '29510', 'BIA', '2024-06-02'), (29510, 1, 2, '29510', 'CAIO', '2024-06-03'), (29510, 2, 1, '29510', 'DINO', '2024-06-04')")

        Dim linhas = JArray.Parse(api.Postar("ProcessoPagamento/RetornarAprovacaoEmissao", "{""empresa"":29510,""obra"":""29510"",""numero_processo"":1,""numero_parcela"":1}"))
        Assert.Equal({"ANA Emissão", "BIA Emissão"}, linhas.Select(Function(l) $"{l("Quem_apv")} {l("Tipo")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>A quotation's simulation approvals are those of its own company and quotation, each with who approved it, told as quotation.</summary>
    <Fact>
    Public Sub AprovacoesDaSimulacaoSaoDaPropriaCotacao()
        api.Executar("INSERT INTO AprovacaoSimulacao (Num_apsim, Empresa_apsim, NumSim_apsim, NumCot_apsim, UsrAprov_apsim, DataAprov_apsim) VALUES " &
                     "(29511, 29511, 1, 7, 'ANA', '2024-06-01'), (29512, 29511, 1, 8, 'BIA', '2024-06-02'), (29513, 29512, 1, 7, 'CAIO', '2024-06-03')")

        Dim linhas = JArray.Parse(api.Postar("ProcessoPagamento/RetornarAprovacaoSimulacao", "{""empresa"":29511,""numero_cotacao"":7}"))
        Assert.Equal({"ANA Cotação"}, linhas.Select(Function(l) $"{l("Quem_apv")} {l("Tipo")}"))
    End Sub

    ''' <summary>A process's details count the comments not deleted that stand under its own number and work in its company.</summary>
    <Fact>
    Public Sub DetalhesDoProcessoContamSeusComentarios()
        api.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com, Excluido_Com) VALUES " &
                     "('PROCESSO 3-29514', 'ANA', '2024-05-02', 0, '', '', 29514, 'Ver', 0), ('PROCESSO 3-29514', 'BIA', '2024-05-03', 0, '', '', 29514, 'Pago', 0), " &
                     "('PROCESSO 3-29514', 'CAIO', '2024-05-04', 0, '', '', 29514, 'Apagado', 1), ('PROCESSO 4-29514', 'ANA', '2024-05-02', 0, '', '', 29514, 'Outro', 0), " &
                     "('PROCESSO 3-29514', 'DINO', '2024-05-05', 0, '', '', 29515, 'Outra empresa', 0)")

        Assert.Equal("2", api.Postar("ProcessoPagamento/RetornaDetalhesProcesso", "{""codigo_empresa"":29514,""codigo_obra"":""29514"",""numero_processo"":3}"))
    End Sub

    ''' <summary>Gives a user every right in FICHEQUEEMISSAO, the program an approval is checked in for the user it names.</summary>
    Private Sub PermitirAprovar(login As String)
        api.Executar($"INSERT INTO Usuarios (Login_usr, Nome_usr) SELECT '{login}', '{login}' WHERE NOT EXISTS (SELECT 1 FROM Usuarios WHERE Login_usr = '{login}')")
        api.Executar($"INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) SELECT '{login}', 'FICHEQUEEMISSAO', 126 WHERE NOT EXISTS (SELECT 1 FROM UsrProg WHERE User_up = '{login}' AND Prog_up = 'FICHEQUEEMISSAO')")
    End Sub
End Class
