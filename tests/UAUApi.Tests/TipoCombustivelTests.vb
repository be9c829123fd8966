<Collection("Api")>
Public Class TipoCombustivelTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A fuel type is added when its code is new and altered when it is already there.</summary>
    <Fact>
    Public Sub TipoCombustivelEIncluidoEDepoisAlterado()
        api.Permitir("PTTIPOCOMBUSTIVEL")
        For Each descricao In {"Gasolina", "Etanol"}
            api.Postar("TipoCombustivel/GravarDadosTipoCombustivel",
                "{""infotipo_comb"":{""Codigo_TComb"":""T8000"",""Descricao_TComb"":""" & descricao & """},""usuario_logado"":""TESTES""}")
        Next

        Assert.Equal("Etanol", CStr(api.Executar("SELECT Descricao_TComb FROM TipoCombustivel WHERE Codigo_TComb = 'T8000'")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM TipoCombustivel WHERE Codigo_TComb = 'T8000'")))
    End Sub

    ''' <summary>A fuel type no equipment uses is deleted; one an equipment uses stays, with the reason answered.</summary>
    <Fact>
    Public Sub ExcluirTipoCombustivelSoSemEquipamento()
        api.Permitir("PTTIPOCOMBUSTIVEL")
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('C1100', 'Gas'), ('C1101', 'Diesel')")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (11001, 'C1101')")

        Assert.Equal("""""", api.Postar("TipoCombustivel/ExcluirTipoCombustivel", "{""codigotipo_comb"":""C1100"",""usuario_logado"":""TESTES""}"))
        Assert.Contains("equipamento", api.Postar("TipoCombustivel/ExcluirTipoCombustivel", "{""codigotipo_comb"":""C1101"",""usuario_logado"":""TESTES""}"))

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM TipoCombustivel WHERE Codigo_TComb = 'C1100'")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM TipoCombustivel WHERE Codigo_TComb = 'C1101'")))
    End Sub

    ''' <summary>Fuel types are found by any part of their description, in code order.</summary>
    <Fact>
    Public Sub TiposPelaParteDaDescricaoEmOrdemDeCodigo()
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('K1126', 'Diesel S10 11260'), ('K1125', 'Diesel S500 11260'), ('K1127', 'Gasolina 11260')")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("TipoCombustivel/ConsultarTiposCombustiveisPorDescricao", "{""descricao"":""Diesel S""}"))(0)("TipoCombustivel").Skip(1)

        Assert.Equal({"K1125", "K1126"}, linhas.Select(Function(l) CStr(l("Codigo_TComb"))).Where(Function(c) c.StartsWith("K112")))
    End Sub

    ''' <summary>The deletion check answers that two equipments or one use a fuel type, and nothing for one none uses.</summary>
    <Fact>
    Public Sub ValidarExclusaoDizQuantosEquipamentosUsamOTipo()
        api.Permitir("PTTIPOCOMBUSTIVEL")
        api.Executar("INSERT INTO CombEquipamento (NumPatEqu_Cequ, CodTComb_Cequ) VALUES (22080, 'V2208'), (22081, 'V2208'), (22082, 'W2208')")
        Dim validar = Function(codigo As String) api.Postar("TipoCombustivel/ValidarExclusãoTipoCombustivel", $"{{""codigotipo_comb"":""{codigo}"",""usuario_logado"":""TESTES""}}")

        Assert.Contains("Existem equipamentos", validar("V2208"))
        Assert.Contains("Existe um equipamento", validar("W2208"))
        Assert.Equal("""""", validar("Z2208"))
    End Sub

    ''' <summary>Fuel types by their code (as rows and as one object) and all in code order.</summary>
    <Fact>
    Public Sub TiposPeloCodigoETodos()
        api.Executar("INSERT INTO TipoCombustivel (Codigo_TComb, Descricao_TComb) VALUES ('M2209', 'GNV 22090'), ('L2209', 'Biodiesel 22090')")
        Dim codigos = Function(rota As String, json As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("TipoCombustivel/" & rota, json))(0)("TipoCombustivel").
            Skip(1).Select(Function(l) CStr(l("Codigo_TComb"))).Where(Function(c) c.EndsWith("2209"))

        Assert.Equal({"M2209"}, codigos("ConsultarTipoCombustivelPorChave", "{""codigotipo_comb"":""M2209""}"))
        Assert.Equal({"L2209", "M2209"}, codigos("ConsultarTodosTiposCombustiveis", "{}"))
        Assert.Equal("GNV 22090", CStr(Newtonsoft.Json.Linq.JObject.Parse(api.Postar("TipoCombustivel/ConsultarInfoTipoCombustivelPorChave", "{""codigotipo_comb"":""M2209""}"))("descricao_tcomb")))
    End Sub
End Class
