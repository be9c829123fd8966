Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FolhaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A month's work movement of a registration the company has no employee for comes back with its reason, and nothing is written.</summary>
    <Fact>
    Public Sub MovimentacaoDeMatriculaInexistenteVoltaComOMotivo()
        api.Permitir("FLFICHAREG")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (7008, 'Folha Sete')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (7008, 'FO1', 'Sede')")

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarMovimentacaoMensalObra", "{""ListaMovimentacaoObra"":[{""CodEmpresaLotacao"":7008,""Matricula"":""7999""," &
            """CodigoRubrica"":1,""MesFolha"":""2024-05-01"",""CodEmpresaRateio"":7008,""CodObraRateio"":""FO1"",""Proporcao"":50}]}"))

        Assert.Equal({"7999 Funcionário não encontrado para empresa e matrícula informada"}, recusas.Select(Function(r) $"{r("Matricula")} {String.Join(";", r("Motivo"))}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MovFuncObra WHERE Empresa_MovFObra = 7008")))
    End Sub

    ''' <summary>A month's labour allocation of an employee goes to the site asked, in the month's first day, for the days given.</summary>
    <Fact>
    Public Sub AlocacaoDeMaoDeObraGravaOsDiasNaObra()
        api.Permitir("FLALOCACAOMAODEOBRA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (12001, 'Folha Doze', '12001000100')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (12001, 'AL1', 'Sede'), (12001, 'AL2', 'Canteiro')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (12001, 'AL1', 'TESTES'), (12001, 'AL2', 'TESTES')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (12001, 'Operario Doze')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (12001, 12001, 12001, 'AL1', '12001', '2020-01-01')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (12001, '2024-04-01')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (12001, 12001, 'AL2', '2020-01-01')")

        Dim resposta = api.Postar("Folha/GravarAlocacaoMaoObra", "{""ListaAlocacao"":[{""CodEmpresaLotacao"":12001,""Matricula"":""12001""," &
            """MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":12001,""CodObraAlocacao"":""AL2"",""QtdeAlocada"":10}]}")

        Assert.Equal("", resposta)
        Assert.Equal("AL2 2024-05-01 10", CStr(api.Executar("SELECT Obra_CapRhAloc + ' ' + CONVERT(VARCHAR(10), DataFolha_CapRhAloc, 120) + ' ' + CAST(CAST(Qtde_CapRhAloc AS INT) AS VARCHAR(5)) FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc = 12001")))
    End Sub

    ''' <summary>
    ''' Month movements refused each with its reason: a company that does not exist; an apportionment to a company and
    ''' a work that do not exist.
    ''' </summary>
    <Fact>
    Public Sub MovimentacaoRecusadaPorEmpresaOuRateioInexistente()
        api.Permitir("FLFICHAREG")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31207, 'Folha 31207')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31207, 'F3127', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (31207, 'F3127', 'TESTES')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, TipoSal_CapRh) VALUES (31207, 31207, 31207, 'F3127', '31207', 1)")
        Dim item = Function(empresa As Integer, rateio As Integer, obra As String) $"{{""CodEmpresaLotacao"":{empresa},""Matricula"":""31207"",""CodigoRubrica"":31299,""MesFolha"":""2024-05-01"",""CodEmpresaRateio"":{rateio},""CodObraRateio"":""{obra}"",""Proporcao"":50}}"

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarMovimentacaoMensalObra", $"{{""ListaMovimentacaoObra"":[{item(31299, 31207, "F3127")},{item(31207, 31208, "F3128")}]}}"))

        Assert.Equal({"31299 Empresa não encontrada", "31207 Empresa de rateio 31208 informada não encontrada.|Obra de rateio informada F3128 não encontrada."},
                     recusas.Select(Function(r) $"{r("CodEmpresaLotacao")} {String.Join("|", r("Motivo")).Replace(vbCrLf, "|")}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MovFuncObra WHERE Empresa_MovFObra IN (31207, 31299)")))
    End Sub

    ''' <summary>
    ''' Labour allocations refused each with its reason, nothing written: a registration with no employee; a company of
    ''' another CNPJ than the employee's; a work the company does not have. An employee transferred that month to the other
    ''' company passes the CNPJ check and is refused only for the work.
    ''' </summary>
    <Fact>
    Public Sub AlocacaoRecusadaPorFuncionarioCnpjOuObraSalvoTransferencia()
        api.Permitir("FLALOCACAOMAODEOBRA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (31210, 'Folha 31210', '31210000100'), (31211, 'Outra 31211', '31211000100')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31210, 'AL3', 'Sede'), (31211, 'AL3', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (31210, 'AL3', 'TESTES'), (31211, 'AL3', 'TESTES')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (31210, 31210, 31210, 'AL3', '31210', '2020-01-01'), (31211, 31211, 31210, 'AL3', '31211', '2020-01-01')")
        api.Executar("INSERT INTO CapRhEmpresa (NumCapRh_CapEmp, Empresa_CapEmp, DataFolha_CapEmp) VALUES (31211, 31211, '2024-05-01')")
        Dim item = Function(matricula As String, empresa As Integer, obra As String) $"{{""CodEmpresaLotacao"":31210,""Matricula"":""{matricula}"",""MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":{empresa},""CodObraAlocacao"":""{obra}"",""QtdeAlocada"":10}}"

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarAlocacaoMaoObra", $"{{""ListaAlocacao"":[{item("31299", 31210, "AL3")},{item("31210", 31211, "AL3")},{item("31210", 31210, "AX3")},{item("31211", 31211, "AX3")}]}}"))

        Assert.Equal({"31299 Funcionário não encontrado para empresa de lotação e matrícula informada",
                     "31210 Cnpj da empresa de lotação do funcionário no mês de alocação, diferente da empresa onde está sendo alocado",
                     "31210 Obra para alocação informada AX3 não encontrada.", "31211 Obra para alocação informada AX3 não encontrada."}, recusas.Select(Function(r) $"{r("Matricula")} {String.Join("|", r("Motivo"))}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc IN (31210, 31211)")))
    End Sub

    ''' <summary>A labour allocation to a work the user has no access to is refused with the reason, and nothing is written.</summary>
    <Fact>
    Public Sub AlocacaoEmObraSemAcessoDoUsuarioRecusada()
        api.Permitir("FLALOCACAOMAODEOBRA")
        Empresa32767()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32767, 'AL7', 'Sede'), (32767, 'AM7', 'Canteiro')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32767, 'AL7', 'TESTES')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (70000, 70000, 32767, 'AL7', '70000', '2020-01-01')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (32767, 32767, 'AM7', '2020-01-01')")

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarAlocacaoMaoObra", "{""ListaAlocacao"":[{""CodEmpresaLotacao"":32767,""Matricula"":""70000""," &
            """MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":32767,""CodObraAlocacao"":""AM7"",""QtdeAlocada"":10}]}"))

        Assert.Equal({"70000 O usuário TESTES não tem acesso a empresa de rateio 32767 e obra de rateio AM7."}, recusas.Select(Function(r) $"{r("Matricula")} {String.Join("|", r("Motivo"))}"))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc = 70000")))
    End Sub

    Private Sub Empresa32767()
        If CInt(api.Executar("SELECT COUNT(*) FROM Empresas WHERE Codigo_emp = 32767")) > 0 Then Return
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (32767, 'Folha 32767', '32767000100')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (32767, '2024-04-01')")
    End Sub

    ''' <summary>An allocation changed to more days than the month leaves beside the employee's allocation to another work is refused.</summary>
    <Fact>
    Public Sub AlocacaoAlteradaContaAsDasOutrasObras()
        api.Permitir("FLALOCACAOMAODEOBRA")
        Empresa32767()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32767, 'AN7', 'Sede'), (32767, 'AO7', 'Canteiro')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32767, 'AN7', 'TESTES'), (32767, 'AO7', 'TESTES')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70001, 'Operario 70001')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (70001, 70001, 32767, 'AN7', '70001', '2020-01-01')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (32766, 32767, 'AO7', '2020-01-01')")
        api.Executar("INSERT INTO CapRhAlocacao (Empresa_CapRhAloc, Obra_CapRhAloc, NumCapRh_CapRhAloc, Qtde_CapRhAloc, DataFolha_CapRhAloc) VALUES (32767, 'AN7', 70001, 20, '2024-05-01'), (32767, 'AO7', 70001, 10, '2024-05-01')")

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarAlocacaoMaoObra", "{""ListaAlocacao"":[{""CodEmpresaLotacao"":32767,""Matricula"":""70001""," &
            """MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":32767,""CodObraAlocacao"":""AO7"",""QtdeAlocada"":15}]}"))

        Assert.Equal({"Dias alocados maior que a quantidade de dias no mês. Dias não trabalhados: 0. Dias já alocados: 20"}, recusas.Select(Function(r) String.Join("|", r("Motivo"))))
        Assert.Equal(10, CInt(api.Executar("SELECT Qtde_CapRhAloc FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc = 70001 AND Obra_CapRhAloc = 'AO7'")))
    End Sub

    ''' <summary>An allocation saved again keeps the attachment mark of its stored row.</summary>
    <Fact>
    Public Sub AlocacaoGravadaDeNovoMantemAMarcaDeAnexo()
        api.Permitir("FLALOCACAOMAODEOBRA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (15900, 'Folha 15900', '15900000100')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (15900, '2024-04-01')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (15900, 'AQ9', 'Sede'), (15900, 'AR9', 'Canteiro')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (15900, 'AQ9', 'TESTES'), (15900, 'AR9', 'TESTES')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (15900, 'Operario 15900')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (15900, 15900, 15900, 'AQ9', '15900', '2020-01-01')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (15900, 15900, 'AR9', '2020-01-01')")
        api.Executar("INSERT INTO CapRhAlocacao (Empresa_CapRhAloc, Obra_CapRhAloc, NumCapRh_CapRhAloc, Qtde_CapRhAloc, DataFolha_CapRhAloc, Anexo_CapRhAloc) VALUES (15900, 'AR9', 15900, 10, '2024-05-01', 4)")

        Dim resposta = api.Postar("Folha/GravarAlocacaoMaoObra", "{""ListaAlocacao"":[{""CodEmpresaLotacao"":15900,""Matricula"":""15900""," &
            """MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":15900,""CodObraAlocacao"":""AR9"",""QtdeAlocada"":10}]}")

        Assert.Equal("", resposta)
        Assert.Equal(4, CInt(api.Executar("SELECT ISNULL(Anexo_CapRhAloc, 0) FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc = 15900")))
    End Sub

    ''' <summary>
    ''' An employee on a leave still open (no return date) since before the month counts the whole month as not worked, paid by
    ''' social security past the motive's 15 days: an allocation of 10 days that month is refused.
    ''' </summary>
    <Fact>
    Public Sub AfastamentoEmAbertoContaOMesComoNaoTrabalhado()
        api.Permitir("FLALOCACAOMAODEOBRA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32752, 'Empresa 32752' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32752)")
        api.Executar("UPDATE Empresas SET CGC_emp = '32752000100' WHERE Codigo_emp = 32752")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (32752, '2024-04-01')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32752, 'AF1', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (32752, 'AF1', 'TESTES')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (46000, 46000, 32752, 'AF1', '46000', '2020-01-01')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (32752, 32752, 'AF1', '2020-01-01')")
        api.Executar("INSERT INTO MotivoLic (NumMot_MotL, Num_MotL, Descricao_MotL, DiasIden_MotL, CodMotAfast_MotL) VALUES (46000, 46, 'Doença', 15, '03')")
        api.Executar("INSERT INTO LicFunc (NumCapRH_LF, Num_LF, NumMot_LF, DataIni_LF) VALUES (46000, 1, 46000, '2024-03-01')")

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarAlocacaoMaoObra", "{""ListaAlocacao"":[{""CodEmpresaLotacao"":32752,""Matricula"":""46000""," &
            """MesFolha"":""2024-05-17"",""CodEmpresaAlocacao"":32752,""CodObraAlocacao"":""AF1"",""QtdeAlocada"":10}]}"))

        Assert.Equal({"Dias alocados maior que a quantidade de dias no mês. Dias não trabalhados: 31. Dias já alocados: 0"}, recusas.Select(Function(r) String.Join("|", r("Motivo"))))
    End Sub

    ''' <summary>
    ''' A leave continuing one the employee had under the record before a transfer counts the employer days that earlier leave
    ''' already paid: of the motive's 15, 11 were paid before, so the leave from 20 May is the employer's for 4 days and social
    ''' security's from 24 May. With May's employer days taken as worked, 8 days are not worked and 24 allocated days are
    ''' refused; with June's social security days taken as worked, no day is and 28 allocated days are saved.
    ''' </summary>
    <Fact>
    Public Sub AfastamentoContinuadoDeOutroRegistroDescontaOsDiasJaPagos()
        api.Permitir("FLALOCACAOMAODEOBRA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (10200, 'Folha 10200', '10200000100')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, DataUltMes_erh) VALUES (10200, '2024-04-01')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (10200, 'A102', 'Sede')")
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (10200, 'A102', 'TESTES')")
        api.Executar("INSERT INTO LotacaoTributaria (Num_LotTrib, EmpObr_LotTrib, CodObr_LotTrib, DataInicio_LotTrib) VALUES (10200, 10200, 'A102', '2020-01-01')")
        api.Executar("INSERT INTO CapRhAlocacaoConfig (Num_CapRhAlocC, Empresa_CapRhAlocC, AlocacaoDiasTrabDesc_CapRhAlocC, DataInicio_CapRhAlocC, DataTermino_CapRhAlocC) VALUES (10200, 10200, 16, '2024-05-01', '2024-05-31'), (10201, 10200, 128, '2024-06-01', NULL)")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH, DtAdimissao_CapRH) VALUES (10200, 10200, 10201, 'A102', '10200', '2020-01-01'), (10201, 10200, 10200, 'A102', '10201', '2020-01-01')")
        api.Executar("INSERT INTO MotivoLic (NumMot_MotL, Descricao_MotL, DiasIden_MotL, CodMotAfast_MotL) VALUES (10200, 'Doença', 15, '03')")
        api.Executar("INSERT INTO LicFunc (NumCapRH_LF, Num_LF, NumMot_LF, DataIni_LF, DataRet_LF, QtdeDiasEmpresa_LF) VALUES (10200, 3, 10200, '2024-02-01', '2024-02-11', 11)")
        api.Executar("INSERT INTO LicFunc (NumCapRH_LF, Num_LF, NumMot_LF, DataIni_LF, QtdeDiasEmpresa_LF, NumCapRhAnt_LF, NumAnt_LF, NumMotAnt_LF) VALUES (10201, 1, 10200, '2024-05-20', 4, 10200, 3, 10200)")
        Dim item = Function(mes As String, dias As Integer) $"{{""CodEmpresaLotacao"":10200,""Matricula"":""10201"",""MesFolha"":""{mes}"",""CodEmpresaAlocacao"":10200,""CodObraAlocacao"":""A102"",""QtdeAlocada"":{dias}}}"

        Dim recusas = JArray.Parse(api.Postar("Folha/GravarAlocacaoMaoObra", $"{{""ListaAlocacao"":[{item("2024-05-17", 24)},{item("2024-06-17", 28)}]}}"))

        Assert.Equal({"24 Dias alocados maior que a quantidade de dias no mês. Dias não trabalhados: 8. Dias já alocados: 0"},
                     recusas.Select(Function(r) $"{r("QtdeAlocada")} {String.Join("|", r("Motivo"))}"))
        Assert.Equal("2024-06-01 28", CStr(api.Executar("SELECT CONVERT(VARCHAR(10), DataFolha_CapRhAloc, 120) + ' ' + CAST(CAST(Qtde_CapRhAloc AS INT) AS VARCHAR(5)) FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc = 10201")))
    End Sub
End Class
