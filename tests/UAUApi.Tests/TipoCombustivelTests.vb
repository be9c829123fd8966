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
                "{""infotipo_comb"":{""Codigo_TComb"":""T8000"",""Descricao_TComb"":""" & descricao & """},""usuario_logado"":""""}")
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

        Assert.Equal("""""", api.Postar("TipoCombustivel/ExcluirTipoCombustivel", "{""codigotipo_comb"":""C1100"",""usuario_logado"":""""}"))
        Assert.Contains("equipamento", api.Postar("TipoCombustivel/ExcluirTipoCombustivel", "{""codigotipo_comb"":""C1101"",""usuario_logado"":""""}"))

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
End Class
