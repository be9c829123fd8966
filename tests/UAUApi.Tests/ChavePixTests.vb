Imports System.Net
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ChavePixTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A default key registered for a person's CPF is stored active and comes back in the person's keys.</summary>
    <Fact>
    Public Sub ChavePadraoCadastradaFicaAtivaEVoltaNaConsulta()
        api.Permitir("FIPIXPGTO")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (7002, 'Pix Sete', '70000000702')")

        Dim resposta = api.Cliente.PostAsync("api/v1/ChavePix/Pessoas/Cadastrar", New StringContent(
            "{""cpfCnpj"":""70000000702"",""chavePix"":""pix7000@exemplo.com"",""tipoChavePix"":2,""chavePixPadrao"":1,""ativoInativo"":0}",
            Text.Encoding.UTF8, "application/json")).Result
        Assert.True(resposta.StatusCode = HttpStatusCode.Created, resposta.Content.ReadAsStringAsync().Result)

        Assert.Equal(1, CInt(api.Executar("SELECT AtInat_pespix FROM PessoaChavePix WHERE CodPes_pespix = 7002 AND Chave_pespix = 'pix7000@exemplo.com'")))
        Dim chaves = JArray.Parse(api.Cliente.GetStringAsync("api/v1/ChavePix/Pessoas/Consultar/70000000702").Result)
        Assert.Equal({"pix7000@exemplo.com 2 1"}, chaves.Select(Function(c) $"{c("chavePix")} {c("tipoChavePix")} {c("chavePixPadrao")}"))
    End Sub
End Class
