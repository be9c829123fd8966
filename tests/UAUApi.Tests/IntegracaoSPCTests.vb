Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class IntegracaoSPCTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' An installment sent to SPC Boa Vista under its company's configuration is refused, and nothing sent, while its
    ''' holder lacks the birth date and address the remittance carries.
    ''' </summary>
    <Fact>
    Public Sub RemessaSPCRecusaTitularSemNascimentoEEndereco()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (2002, 'Empresa SPC')")
        api.Executar("INSERT INTO Integracao (Num_int, Nome_int, Ativo_int) VALUES (2002, 'SPCBoaVista', 1)")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (2002, '2002', '{""IdEmpresa"":2002,""Ip"":""127.0.0.1"",""Porta"":""1"",""Sistema"":0}', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (2002, 'Titular SPC', 0, '86288366757')")

        Dim texto = api.Postar("IntegracaoSPC/EnviarRemessaSPC", "{""acao"":""I"",""usuario_logado"":""API"",""listaparcelastitular_selecionadas"":[" &
            "{""Empresa"":2002,""Obra"":""S2002"",""NumVen"":2002,""TipoPar"":""P"",""numParc"":1,""NumParcGer"":1,""ValParc"":1000,""CodPes"":2002,""DataVenc"":""2024-01-10""}]}")

        Assert.False(JObject.Parse(texto).Value(Of Boolean)("Sucesso"))
        Assert.Contains("data de nascimento, endereço", JObject.Parse(texto).Value(Of String)("Mensagem"))
    End Sub
End Class
