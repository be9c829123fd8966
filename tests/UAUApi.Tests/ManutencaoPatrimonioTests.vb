Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ManutencaoPatrimonioTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new maintenance of an asset gets the asset's next number, and the asset is then in maintenance (6).</summary>
    <Fact>
    Public Sub ManutencaoNovaRecebeNumeroEPoeOPatrimonioEmManutencao()
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, Status_Pat) VALUES (2004, 2004, 'M2004', 'PAT2004', 1)")

        Dim texto = api.Postar("ManutencaoPatrimonio/GravarManutencaoPatrimonio", "{""dados_manutencao"":{""Num_Mnt"":0,""NumPat_Mnt"":2004," &
            """Empresa_Mnt"":2004,""Obra_Mnt"":""M2004"",""UsrCad_Mnt"":""API"",""DataCad_Mnt"":""2024-05-02"",""DataAprov_mnt"":""2024-05-02"",""DataReceb_Mnt"":""2024-05-02"",""Status_Mnt"":0,""Obs_Mnt"":""Troca de óleo""}}")

        Assert.Equal("1", JObject.Parse(texto).Value(Of String)("Mensagem"))
        Assert.Equal("Troca de óleo", api.Executar("SELECT Obs_Mnt FROM Manutencao WHERE NumPat_Mnt = 2004 AND Num_Mnt = 1"))
        Assert.Equal(6, CInt(api.Executar("SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 2004")))
    End Sub
End Class
