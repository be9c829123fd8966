<Collection("Api")>
Public Class RevisaoGeralTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new general revision takes the code after the highest one and is saved under it.</summary>
    <Fact>
    Public Sub RevisaoNovaRecebeOCodigoSeguinteAoMaior()
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (8000, 'Troca de oleo', 250, 20)")
        Dim maior = CInt(api.Executar("SELECT MAX(Codigo_RevGer) FROM RevisaoGeral"))

        Dim codigo = CInt(api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":8,""dados_revisao"":{""descricao_revger"":""Revisao 8000 km""," &
            """frequtilizacao_revger"":8000,""antutilizacao_revger"":500,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U8000""}}"))

        Assert.Equal(maior + 1, codigo)
        Assert.Equal("Revisao 8000 km", CStr(api.Executar($"SELECT Descricao_RevGer FROM RevisaoGeral WHERE Codigo_RevGer = {codigo}")))
    End Sub
End Class
