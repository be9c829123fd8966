Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RecebiveisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An instalment's preferred means of receipt is changed to the active one asked for, and the former one is told back.</summary>
    <Fact>
    Public Sub MeioPreferencialDaParcelaEAlterado()
        api.Executar("INSERT INTO MeiosDeRecebimento (Descricao_Mdr, AtInat_Mdr) VALUES ('Deposito 8170', 0), ('Cartao 8170', 0)")
        Dim meio = Function(descricao As String) CInt(api.Executar($"SELECT Num_Mdr FROM MeiosDeRecebimento WHERE Descricao_Mdr = '{descricao}'"))
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Valor_Prc, NumMdrPreferencial_prc) " &
            $"VALUES (8170, 'R8170', 8170, 1, 'P', 1, 500, {meio("Deposito 8170")})")

        Dim resposta = JObject.Parse(api.Postar("Recebiveis/AlterarMeioPreferencialDeRecebimentoDaParcela", "{""Empresa"":8170,""Obra"":""R8170"",""Venda"":8170," &
            """NumeroParcela"":1,""TipoParcela"":""P"",""NumeroParcelaGeral"":1,""MeioPreferencialRecebimento"":" & meio("Cartao 8170") & "}"))

        Assert.Equal("Deposito 8170 -> Cartao 8170", CStr(resposta("DescricaoMeioPreferencialRecebidoAnterior")) & " -> " & CStr(resposta("DescricaoMeioPreferencialRecebidoAtual")))
        Assert.Equal(meio("Cartao 8170"), CInt(api.Executar("SELECT NumMdrPreferencial_prc FROM ContasReceber WHERE Empresa_prc = 8170 AND Obra_Prc = 'R8170' AND NumVend_prc = 8170")))
    End Sub

    ''' <summary>The preferred means of receipt offered are the active ones, by number and description.</summary>
    <Fact>
    Public Sub MeiosPreferenciaisSaoOsAtivos()
        api.Executar("INSERT INTO MeiosDeRecebimento (Descricao_Mdr, AtInat_Mdr) VALUES ('Pix 10050', 0), ('Cheque 10050', 1)")

        Dim resposta = api.Cliente.GetAsync("api/v1/Recebiveis/ConsultarMeiosPreferenciaisRecebimento").Result
        Dim meios = JArray.Parse(resposta.Content.ReadAsStringAsync().Result).Select(Function(m) $"{m("Codigo")} {m("Descricao")}").ToList()
        Assert.Contains($"{api.Executar("SELECT Num_Mdr FROM MeiosDeRecebimento WHERE Descricao_Mdr = 'Pix 10050'")} Pix 10050", meios)
        Assert.DoesNotContain(meios, Function(m) m.EndsWith("Cheque 10050"))
    End Sub
End Class
