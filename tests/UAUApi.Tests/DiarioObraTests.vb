Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DiarioObraTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The diaries of a work in the statuses asked for, with the company's and the work's descriptions.</summary>
    <Fact>
    Public Sub DiariosDaObraSaoOsDoStatusPedido()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (40, 'Quarenta')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (40, 'D1', 'Torre')")
        api.Executar("INSERT INTO DiarioObra (Empresa_dob, Obra_dob, Num_dob, Data_dob, Status_dob) VALUES (40, 'D1', 1, '2024-03-01', 0), (40, 'D1', 2, '2024-03-02', 1)")

        Dim linhas = JArray.Parse(api.Postar("DiarioObra/ConsultarDadosDiariosDeObra", "{""codigo_empresa"": 40, ""codigo_obra"": ""D1"", ""status"": ""0""}"))(0)("Table").Skip(1)
        Assert.Equal({"1 Quarenta Torre"}, linhas.Select(Function(l) $"{l("Num_dob")} {l("Desc_emp")} {l("Descr_obr")}"))
    End Sub

    ''' <summary>
    ''' A work's diary is saved open by a user with the diary's rights, then closed (1), and deleting it takes its
    ''' occurrences with it (closing and deleting ask for the rights of the signed-in user, given here for the test only).
    ''' </summary>
    <Fact>
    Public Sub DiarioGravadoFechadoEExcluidoComSuasOcorrencias()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U11070', 'Mestre de obras')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U11070', 'OBDIARIOOBRA', 126)")
        api.Permitir("OBDIARIOOBRA")
        Try
            api.Postar("DiarioObra/GravarDiarioObra", "{""empresa"":11070,""obra"":""D1107"",""data_diario"":""2024-03-01"",""status_diario"":0,""usuario_cad"":""U11070""}")
            Dim numero = CInt(api.Executar("SELECT Num_dob FROM DiarioObra WHERE Empresa_dob = 11070 AND Obra_dob = 'D1107'"))

            api.Postar("DiarioObra/AtualizarDiarioObra", "{""numero"":" & numero & ",""status_diario"":1}")
            Assert.True(CBool(api.Executar($"SELECT Status_dob FROM DiarioObra WHERE Num_dob = {numero}")))

            api.Executar("INSERT INTO OcorrenciasObra (Descricao_ocob) VALUES ('Chuva 11070')")
            api.Executar($"INSERT INTO OcorrenciaDiarioObra (NumOco_odo, NumDiario_odo, Motivo_odo) SELECT Num_ocob, {numero}, 'Chuva' FROM OcorrenciasObra WHERE Descricao_ocob = 'Chuva 11070'")
            api.Postar("DiarioObra/ExcluirDiarioObra", "{""numero"":" & numero & "}")
            Assert.Equal(0, CInt(api.Executar($"SELECT COUNT(*) FROM DiarioObra WHERE Num_dob = {numero}")))
            Assert.Equal(0, CInt(api.Executar($"SELECT COUNT(*) FROM OcorrenciaDiarioObra WHERE NumDiario_odo = {numero}")))
        Finally
            api.Executar($"DELETE FROM UsrProg WHERE User_up = '{ApiFixture.Usuario}' AND Prog_up = 'OBDIARIOOBRA'")
        End Try
    End Sub

    ''' <summary>An occurrence is registered with its description, altered and deleted.</summary>
    <Fact>
    Public Sub OcorrenciaCadastradaAlteradaEExcluida()
        api.Postar("DiarioObra/GravarOcorrenciaObra", "{""descricao"":""Falta de energia 11071""}")
        Dim numero = CInt(api.Executar("SELECT Num_ocob FROM OcorrenciasObra WHERE Descricao_ocob = 'Falta de energia 11071'"))

        api.Postar("DiarioObra/AtualizarOcorrenciaObra", "{""num_oco"":" & numero & ",""descricao"":""Falta de agua 11071""}")
        Assert.Equal("Falta de agua 11071", CStr(api.Executar($"SELECT Descricao_ocob FROM OcorrenciasObra WHERE Num_ocob = {numero}")))

        api.Postar("DiarioObra/ExcluirOcorrenciaObra", "{""numero_oco"":" & numero & "}")
        Assert.Equal(0, CInt(api.Executar($"SELECT COUNT(*) FROM OcorrenciasObra WHERE Num_ocob = {numero}")))
    End Sub

    ''' <summary>
    ''' Occurrences put in a diary with their reasons; one is taken out by itself, then the rest at once, as are the three
    ''' of another diary.
    ''' </summary>
    <Fact>
    Public Sub OcorrenciasDoDiarioIncluidasEExcluidas()
        Dim ocorrencia = Function(numero As Integer) "{""numero_diario"":11072,""numero_oco"":" & numero & "}"
        For Each numero In {1, 2}
            api.Postar("DiarioObra/GravarOcorrenciaDiarioObra", "{""numero_diario"":11072,""numero_oco"":" & numero & ",""motivo"":""Motivo " & numero & """}")
        Next
        Assert.Equal("Motivo 2", CStr(api.Executar("SELECT Motivo_odo FROM OcorrenciaDiarioObra WHERE NumDiario_odo = 11072 AND NumOco_odo = 2")))

        api.Postar("DiarioObra/ExcluirOcorrenciaDiarioObra", ocorrencia(2))
        Assert.Equal(1, CInt(api.Executar("SELECT SUM(NumOco_odo) FROM OcorrenciaDiarioObra WHERE NumDiario_odo = 11072")))

        api.Postar("DiarioObra/ExcluirTodasOcorrenciasDiario", "{""numero_diario"":11072}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM OcorrenciaDiarioObra WHERE NumDiario_odo = 11072")))

        api.Executar("INSERT INTO OcorrenciaDiarioObra (NumOco_odo, NumDiario_odo, Motivo_odo) VALUES (1, 17000, 'Chuva'), (2, 17000, 'Vento'), (3, 17000, 'Greve')")
        api.Postar("DiarioObra/ExcluirTodasOcorrenciasDiario", "{""numero_diario"":17000}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM OcorrenciaDiarioObra WHERE NumDiario_odo = 17000")))
    End Sub

    ''' <summary>An occurrence is told to be in a diary only when that diary holds it.</summary>
    <Fact>
    Public Sub OcorrenciaEstaNoDiarioSoQuandoEleATem()
        api.Executar("INSERT INTO OcorrenciaDiarioObra (NumOco_odo, NumDiario_odo, Motivo_odo) VALUES (1, 11073, 'Chuva')")
        Dim existe = Function(diario As Integer, ocorrencia As Integer) api.Postar("DiarioObra/VerificarExisteOcorrenciaDiario", "{""numero_diario"":" & diario & ",""numero_oco"":" & ocorrencia & "}")

        Assert.Equal({"true", "false", "false"}, {existe(11073, 1), existe(11073, 2), existe(11074, 1)})
    End Sub

    ''' <summary>A work's diary number is that of its diary of the day asked for, and 0 when that day has none.</summary>
    <Fact>
    Public Sub NumeroDoDiarioEODaData()
        api.Executar("INSERT INTO DiarioObra (Num_dob, Empresa_dob, Obra_dob, Data_dob, Status_dob) VALUES (18001, 18001, 'D1800', '2024-04-01', 0), (18002, 18001, 'D1800', '2024-04-02', 0)")
        Dim numero = Function(data As String) api.Postar("DiarioObra/RetornarNumeroDiario", "{""codigo_empresa"":18001,""codigo_obra"":""D1800"",""data_diario"":""" & data & """}")

        Assert.Equal("18002", numero("2024-04-02"))
        Assert.Equal("0", numero("2024-04-03"))
    End Sub

    ''' <summary>
    ''' An occurrence is found by its number and among all of them, and a diary's occurrences come with their reasons and
    ''' descriptions.
    ''' </summary>
    <Fact>
    Public Sub OcorrenciasConsultadasPorNumeroEPorDiario()
        api.Executar("INSERT INTO OcorrenciasObra (Descricao_ocob) VALUES ('Chuva 18002')")
        Dim numero = CInt(api.Executar("SELECT Num_ocob FROM OcorrenciasObra WHERE Descricao_ocob = 'Chuva 18002'"))
        api.Executar($"INSERT INTO OcorrenciaDiarioObra (NumOco_odo, NumDiario_odo, Motivo_odo) VALUES ({numero}, 18002, 'Parou a obra')")
        Dim linhas = Function(rota As String, json As String) JArray.Parse(api.Postar("DiarioObra/" & rota, json))(0).First.First.Skip(1)

        Assert.Equal({"Chuva 18002"}, linhas("ConsultarOcorrenciaObraChave", "{""num_oco"":" & numero & "}").Select(Function(l) CStr(l("Descricao_ocob"))))
        Assert.Contains("Chuva 18002", linhas("ConsultarOcorrenciasGeral", "").Select(Function(l) CStr(l("Descricao_ocob"))))
        Assert.Equal({$"{numero} Parou a obra Chuva 18002"}, linhas("ConsultarOcorrenciaDiarioObra", "{""numero"":18002}").Select(Function(l) $"{l("NumOco_odo")} {l("Motivo_odo")} {l("Descricao_ocob")}"))
    End Sub

    ''' <summary>
    ''' A user who may only consult and include in OBDIARIOOBRA saves a diary, but closing and deleting it are refused
    ''' (the signed-in user has no rights there), and the diary stays open with its occurrences.
    ''' </summary>
    <Fact>
    Public Sub DiarioNaoEFechadoNemExcluidoSemOsDireitosDoUsuario()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U31620', 'Apontador')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U31620', 'OBDIARIOOBRA', 10)")
        api.Postar("DiarioObra/GravarDiarioObra", "{""empresa"":31620,""obra"":""D3162"",""data_diario"":""2024-03-01"",""status_diario"":0,""usuario_cad"":""U31620""}")
        Dim numero = CInt(api.Executar("SELECT Num_dob FROM DiarioObra WHERE Empresa_dob = 31620 AND Obra_dob = 'D3162'"))
        api.Executar("INSERT INTO OcorrenciasObra (Descricao_ocob) VALUES ('Chuva 77350')")
        api.Executar($"INSERT INTO OcorrenciaDiarioObra (NumOco_odo, NumDiario_odo, Motivo_odo) SELECT Num_ocob, {numero}, 'Chuva' FROM OcorrenciasObra WHERE Descricao_ocob = 'Chuva 77350'")

        Dim recusa = Function(rota As String, campos As String) api.Cliente.PostAsync("api/v1/DiarioObra/" & rota, New StringContent("{""numero"":" & numero & campos & "}", Text.Encoding.UTF8, "application/json")).Result
        ' The diary is taken out at the end: it holds one of the first numbers, which another test of this class writes by hand.
        Try
            For Each resposta In {recusa("AtualizarDiarioObra", ",""status_diario"":1"), recusa("ExcluirDiarioObra", "")}
                Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                Assert.Contains("OBDIARIOOBRA", resposta.Content.ReadAsStringAsync().Result)
            Next
            Assert.False(CBool(api.Executar($"SELECT Status_dob FROM DiarioObra WHERE Num_dob = {numero}")))
            Assert.Equal(1, CInt(api.Executar($"SELECT COUNT(*) FROM OcorrenciaDiarioObra WHERE NumDiario_odo = {numero}")))
        Finally
            api.Executar($"DELETE FROM OcorrenciaDiarioObra WHERE NumDiario_odo = {numero}")
            api.Executar($"DELETE FROM DiarioObra WHERE Num_dob = {numero}")
        End Try
    End Sub

    ''' <summary>
    ''' A diary saved by a user who may delete it is not deleted at the request of the signed-in user, who has no rights in
    ''' OBDIARIOOBRA: the deletion is refused and the diary stays.
    ''' </summary>
    <Fact>
    Public Sub DiarioNaoEExcluidoSemOsDireitosDeQuemPede()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('U31630', 'Engenheiro')")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U31630', 'OBDIARIOOBRA', 126)")
        api.Executar("INSERT INTO DiarioObra (Num_dob, Empresa_dob, Obra_dob, Data_dob, Status_dob, UsrCad_dob) VALUES (31630, 31630, 'D3163', '2024-03-01', 0, 'U31630')")

        Dim resposta = api.Cliente.PostAsync("api/v1/DiarioObra/ExcluirDiarioObra", New StringContent("{""numero"":31630}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM DiarioObra WHERE Num_dob = 31630")))
    End Sub
End Class
