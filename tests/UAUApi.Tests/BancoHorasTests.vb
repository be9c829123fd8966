Imports System.Net

<Collection("Api")>
Public Class BancoHorasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A batch of hour-bank entries with a work code too long and a type that is neither credit nor debit is refused whole, before any lookup, with both reasons.</summary>
    <Fact>
    Public Sub LoteComObraLongaETipoInvalidoRecusadoInteiro()
        Dim lancamentos = {"""Obra"":""BH1"",""Tipo"":0", """Obra"":""BH7009"",""Tipo"":2"}.Select(Function(l) "{""Empresa"":7009," & l & ",""Matricula"":7009,""MesFolha"":""01/05/2024""," &
            """HorasMinutosLanc"":""02:30"",""DataLancamento"":""2024-05-10T08:00:00""}")

        Dim resposta = api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            "{""ListaBancoHoras"":[" & String.Join(",", lancamentos) & "]}", Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result

        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Equal({"O código da obra deve possuir no máximo 5 caracteres.", "O tipo de lançamento pode ser somente (0 - Crédito/ 1 - Débito)."},
                     texto.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    ''' <summary>
    ''' An entry posted after the 12th of its month passes the format check (the site's dates are day first) and, for an
    ''' employee of a union whose hour bank is in force for the company, is stored on the employee's record found by
    ''' company, work and registration: the next sequence, its type, hours and minutes, and the union's bank in force in the
    ''' month (of a bank from January to June and another since July, the first). A rescission of February, never reverted,
    ''' does not refuse this entry of May. A payroll month sent as another day of its month is that month: May's entry is
    ''' stored on May's first day, and one of April, a closed month, is refused.
    ''' </summary>
    <Fact>
    Public Sub LancamentoDoDiaVinteGravadoNoRegistroDoFuncionario()
        api.Permitir("FLMOVBANCOHORA")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (32400, 'ANA DO BANCO')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (32400, '2024-04-01')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, CodPesSind_CapRh, CodSitF_CapRH, DtAdimissao_CapRH) " &
                     "VALUES (32401, 32400, 32400, 'BH324', '32400', 32402, '0', '2024-01-02')")
        api.Executar("INSERT INTO BancoHoraSindicato (CodBch_bhs, CodSind_bhs, CodEmp_bhs, DataInicio_bhs, DataTermino_bhs) VALUES (32403, 32402, 32400, '2024-01-01', '2024-06-30'), (45004, 32402, 32400, '2024-07-01', NULL)")
        api.Executar("INSERT INTO CapRHBancoHoras (NumSeq_CapRhBH, NumCapRh_CapRhBH, DataFolha_CapRhBH, TipoLanc_CapRhBH, Quantidade_CapRhBH) VALUES (1, 32401, '2024-04-01', 1, 1)")
        api.Executar("INSERT INTO Rescisao (NumCapRH_Res, Num_Res, DataRescisao_Res, Complementar_Res) VALUES (32401, 1, '2024-02-15', 0)")

        Dim resposta = api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            "{""ListaBancoHoras"":[{""Empresa"":32400,""Obra"":""BH324"",""Tipo"":0,""Matricula"":32400,""MesFolha"":""01/05/2024""," &
            """HorasMinutosLanc"":""02:30"",""DataLancamento"":""2024-05-20T08:00:00""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.OK, resposta.StatusCode)
        Assert.Equal(2.5, CDbl(api.Executar("SELECT Quantidade_CapRhBH FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH = 32401 AND NumSeq_CapRhBH = 2 AND TipoLanc_CapRhBH = 0 " &
            "AND HorasLanc_CapRhBH = 2 AND MinutosLanc_CapRhBH = 30")))
        Assert.Equal(api.Executar("SELECT Num_bhs FROM BancoHoraSindicato WHERE CodSind_bhs = 32402 AND CodBch_bhs = 32403"), api.Executar("SELECT NumBhs_CapRhBH FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH = 32401 AND NumSeq_CapRhBH = 2"))

        Dim lancar = Function(mesFolha As String) api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            "{""ListaBancoHoras"":[{""Empresa"":32400,""Obra"":""BH324"",""Tipo"":0,""Matricula"":32400,""MesFolha"":""" & mesFolha & """," &
            """HorasMinutosLanc"":""01:00"",""DataLancamento"":""2024-05-20T08:00:00""}]}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.OK, lancar("20/05/2024").StatusCode)
        Assert.Equal("2024-05-01", CStr(api.Executar("SELECT CONVERT(VARCHAR(10), DataFolha_CapRhBH, 120) FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH = 32401 AND NumSeq_CapRhBH = 3")))
        Dim abril = lancar("15/04/2024")
        Assert.Equal(HttpStatusCode.BadRequest, abril.StatusCode)
        Assert.Contains("- O mês folha 04/2024 está fechado.", abril.Content.ReadAsStringAsync().Result)
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH = 32401")))
    End Sub

    ''' <summary>
    ''' A batch with no company, no work and no registration is refused with the three reasons; one whose hours are
    ''' not HH:mm is refused for its format.
    ''' </summary>
    <Fact>
    Public Sub LoteSemEmpresaObraEMatriculaOuComHoraMalFormada()
        Dim lancar = Function(empresa As Integer, obra As String, horas As String) api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            $"{{""ListaBancoHoras"":[{{""Empresa"":{empresa},""Obra"":""{obra}"",""Tipo"":0,""Matricula"":{If(empresa = 0, 0, 31200)},""MesFolha"":""01/05/2024""," &
            $"""HorasMinutosLanc"":""{horas}"",""DataLancamento"":""2024-05-10T08:00:00""}}]}}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        Assert.Equal({"O código da empresa deve ser maior que zero.", "O código da obra deve ser informado.", "O código da matrícula deve ser maior que zero."},
                     lancar(0, "", "02:30").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.StartsWith("Formato inválido para lançamento de horas.", lancar(31200, "BH312", "2:5"))
    End Sub

    ''' <summary>An entry of a registration with no employee is refused for having no employee, the answer without an employee line.</summary>
    <Fact>
    Public Sub LancamentoDeMatriculaSemFuncionarioRecusado()
        api.Permitir("FLMOVBANCOHORA")

        Dim resposta = api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent("{""ListaBancoHoras"":[{""Empresa"":31200,""Obra"":""BH312"",""Tipo"":1,""Matricula"":31299," &
            """MesFolha"":""01/05/2024"",""HorasMinutosLanc"":""02:30"",""DataLancamento"":""2024-05-20T08:00:00""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Equal("Mês folha : 05/2024" & vbCrLf & "- O funcionário '0' cujo a matrícula '31299' deve estar relacionado ao banco de horas.", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' A credit of an employee whose hour bank limits the balance (LimiteHora_bch 2) to 2 hours is refused for passing the
    ''' bank's limit when it is 02:30, and nothing is stored.
    ''' </summary>
    <Fact>
    Public Sub CreditoAcimaDoLimiteDoBancoRecusado()
        api.Permitir("FLMOVBANCOHORA")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32756, 'BH550', 'Torre', 0)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (55000, 'ANA DO LIMITE', 0)",
            "INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (32756, '2024-04-01')",
            "INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, CodPesSind_CapRh, CodSitF_CapRH, DtAdimissao_CapRH, Funcionario_CapRH, BancoHora_CapRh, HoraTrabSem_CapRh) " &
                "VALUES (55001, 55000, 32756, 'BH550', '5500', 55002, '0', '2024-01-02', 1, 1, 44)",
            "INSERT INTO BancoHoras (Descricao_bch, InicioVigencia_bch, LimiteHora_bch, QtdeLimiteSaldo_bch) VALUES ('BH55000', '2024-01-01', 2, 2)",
            "INSERT INTO BancoHoraSindicato (CodBch_bhs, CodSind_bhs, CodEmp_bhs, DataInicio_bhs) SELECT Codigo_bch, 55002, 32756, '2024-01-01' FROM BancoHoras WHERE Descricao_bch = 'BH55000'"}
            api.Executar(comando)
        Next

        Dim resposta = api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            "{""ListaBancoHoras"":[{""Empresa"":32756,""Obra"":""BH550"",""Tipo"":0,""Matricula"":5500,""MesFolha"":""01/05/2024""," &
            """HorasMinutosLanc"":""02:30"",""DataLancamento"":""2024-05-20T08:00:00""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("A quantidade de horas lançadas ultrapassou o limite de horas cadastrado para o banco de horas.", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH = 55001")))
    End Sub

    ''' <summary>In a bank limited to 02:00, a 01:00 entry of an employee with no hours in the month passes though a colleague already has 01:30 there, and the colleague's own 01:00 more is refused.</summary>
    <Fact>
    Public Sub LimiteDoBancoContaSoAsHorasDoProprioFuncionario()
        api.Permitir("FLMOVBANCOHORA")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)",
            "INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) SELECT 32756, '2024-04-01' WHERE NOT EXISTS (SELECT 1 FROM EmpRH WHERE Empresa_erh = 32756)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32756, 'BH592', 'Torre', 0)",
            "INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (59200, 'ANA 59200', 0), (59210, 'BIA 59210', 0)",
            "INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, CodPesSind_CapRh, CodSitF_CapRH, DtAdimissao_CapRH, Funcionario_CapRH, BancoHora_CapRh, HoraTrabSem_CapRh) " &
                "VALUES (59201, 59200, 32756, 'BH592', '5920', 59202, '0', '2024-01-02', 1, 1, 44), (59211, 59210, 32756, 'BH592', '5921', 59202, '0', '2024-01-02', 1, 1, 44)",
            "INSERT INTO BancoHoras (Descricao_bch, InicioVigencia_bch, LimiteHora_bch, QtdeLimiteSaldo_bch) VALUES ('BH59200', '2024-01-01', 2, 2)",
            "INSERT INTO BancoHoraSindicato (CodBch_bhs, CodSind_bhs, CodEmp_bhs, DataInicio_bhs) SELECT Codigo_bch, 59202, 32756, '2024-01-01' FROM BancoHoras WHERE Descricao_bch = 'BH59200'"}
            api.Executar(comando)
        Next
        Dim lancar = Sub(matricula As Integer, horas As String) api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            $"{{""ListaBancoHoras"":[{{""Empresa"":32756,""Obra"":""BH592"",""Tipo"":0,""Matricula"":{matricula},""MesFolha"":""01/05/2024"",""HorasMinutosLanc"":""{horas}"",""DataLancamento"":""2024-05-20T08:00:00""}}]}}",
            Text.Encoding.UTF8, "application/json")).Wait()

        lancar(5920, "01:30")
        lancar(5921, "01:00")
        lancar(5920, "01:00")

        Assert.Equal("59201 59211", CStr(api.Executar("SELECT GROUP_CONCAT(NumCapRh_CapRhBH, ' ') FROM (SELECT NumCapRh_CapRhBH FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH IN (59201, 59211) ORDER BY 1)")))
    End Sub
End Class
