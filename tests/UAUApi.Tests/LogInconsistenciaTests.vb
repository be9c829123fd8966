<Collection("Api")>
Public Class LogInconsistenciaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An inconsistency sent by a client is kept in the log with what it tells.</summary>
    <Fact>
    Public Sub InconsistenciaFicaNoLog()
        api.Postar("LogInconsistencia/GravarLogInconsistencia", "{""logi"":{""numinc_logi"":8050,""nativoinc_logi"":5,""origem_logi"":""Medicao""," &
            """usrcad_logi"":""U8050"",""datacad_logi"":""2024-03-01T10:00:00"",""descr_logi"":""Saldo negativo 8050"",""modulo_logi"":""Obras"",""numver_logi"":""8.0""}}")

        Assert.Equal("Saldo negativo 8050", CStr(api.Executar("SELECT Descr_logi FROM LogInconsistencia WHERE NumInc_logi = 8050 AND UsrCad_logi = 'U8050'")))
    End Sub
End Class
