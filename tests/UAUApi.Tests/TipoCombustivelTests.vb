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
End Class
