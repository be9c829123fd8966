Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DashboardTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The dashboard asked for comes with its model's query and description.</summary>
    <Fact>
    Public Sub DashboardPorNumeroVemComOModelo()
        api.Executar("INSERT INTO DashboardModelo (Num_dashmod, NumCons_dashmod, IntExtCons_dashmod, Descricao_dashmod) VALUES (7000, 7010, 1, 'Modelo Sete'), (7001, 7011, 0, 'Modelo Outro')")
        api.Executar("INSERT INTO Dashboard (Num_dash, NumDashMod_dash, Nome_dash, AtInat_dash) VALUES (7000, 7000, 'Painel Sete', 0), (7001, 7001, 'Painel Outro', 0)")

        Dim linhas = JArray.Parse(api.Postar("Dashboard/ConsultarDashboardPorNumeroDoDashboard", "{""num_dash"":7000}"))(0)("Dashboard").Skip(1)

        Assert.Equal({"Painel Sete 7010 Modelo Sete"}, linhas.Select(Function(l) $"{l("Nome_dash")} {l("NumCons_dashmod")} {l("Descricao_dashmod")}"))
    End Sub
End Class
