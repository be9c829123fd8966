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
End Class
