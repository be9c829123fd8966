Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RelatorioIRPFTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The installment types left out of the income tax statement are those flagged so, with their description.</summary>
    <Fact>
    Public Sub ParcelasDesconsideradasSaoAsMarcadasForaDoIRPF()
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par, ForaIRPF_par) VALUES ('Z21', 'Fora 21', 1), ('Y21', 'Dentro 21', 0)")

        Dim tipos = CType(JArray.Parse(api.Postar("RelatorioIRPF/ConsultarParcelasDesconsideradas", "{}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"Z21 Fora 21"}, tipos.Select(Function(t) $"{t("Tipo_par")} {t("Descricao_par")}").Where(Function(t) t.Contains("21")))
    End Sub
End Class
