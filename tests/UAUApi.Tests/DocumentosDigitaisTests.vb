<Collection("Api")>
Public Class DocumentosDigitaisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The signing service's workflow number finds the envelope of its latest integration, whose status becomes the one sent.</summary>
    <Fact>
    Public Sub StatusDoWorkflowVaiParaOEnvelope()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('AssineOnLine', 'Assinatura 7000', '2099-07-07', 1)")
        Dim integracao = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Descr_int = 'Assinatura 7000'"))
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env, DataAlt_env) VALUES ({integracao}, '7000', 'Contrato 7000', 0, 'U7000', '2024-07-01', '2024-07-01'), ({integracao + 1}, '7000', 'Outra 7000', 0, 'U7000', '2024-07-01', '2024-07-01')")

        api.Postar("DocumentosDigitais/AssineOnlineUpdateStatus", "{""idworkflow"":7000,""lastStatus"":0,""actualStatus"":2}")

        Assert.Equal({"Contrato 7000 2", "Outra 7000 0"}, From descricao In {"Contrato 7000", "Outra 7000"}
                                                            Select $"{descricao} {api.Executar($"SELECT Status_env FROM Envelopes WHERE Descricao_env = '{descricao}'")}")
    End Sub
End Class
