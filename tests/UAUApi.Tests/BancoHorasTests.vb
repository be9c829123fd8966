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

    ''' <summary>An entry posted after the 12th of its month passes the format check (the site's dates are day first) and is taken to the employee found by company, work and registration: the answer names the employee.</summary>
    <Fact>
    Public Sub LancamentoDoDiaVintePassaOFormatoEChegaAoFuncionario()
        api.Permitir("FLMOVBANCOHORA")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7500, 'ANA DO BANCO')")
        api.Executar("INSERT INTO CapacitacaoRH (Num_CapRH, CodPes_CapRH, Empresa_CapRH, Obra_CapRH, MatFunc_CapRH) VALUES (7501, 7500, 7500, 'BH750', '7500')")

        Dim resposta = api.Cliente.PostAsync("api/v1/BancoHoras/LancarBancoHorasFuncionario", New StringContent(
            "{""ListaBancoHoras"":[{""Empresa"":7500,""Obra"":""BH750"",""Tipo"":0,""Matricula"":7500,""MesFolha"":""01/05/2024""," &
            """HorasMinutosLanc"":""02:30"",""DataLancamento"":""2024-05-20T08:00:00""}]}", Text.Encoding.UTF8, "application/json")).Result

        Assert.StartsWith("Funcionário : 7500 - ANA DO BANCO" & vbCrLf & "Mês folha : 05/2024", resposta.Content.ReadAsStringAsync().Result)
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
End Class
