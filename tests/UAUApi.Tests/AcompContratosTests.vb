Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AcompContratosTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A contract item's follow-up is saved, in the request's transaction, under the number the number control hands out
    ''' for the contract on a connection of its own.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoGravadoRecebeONumeroDoControleDoContrato()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (1100, 'Onze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1100, 'AC1', 'Torre')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (1100, 7, 'AC1', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (1100, 7, 1, 'S1', 100, 50)")

        Dim corpo = "{""acomp"":{""QtdeAcomp_aec"":5,""TipoTotalizacao_aec"":1,""Empresa_aec"":1100,""Contrato_aec"":7,""Item_aec"":1,""Serv_aec"":""S1""," &
            """Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":5,""DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-02"",""Status_aec"":0}," &
            """casadec_contrato"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC1"",""empresa_ativa"":1100}"
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamento", corpo))

        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        Assert.Equal(1, resposta.Value(Of Integer)("CodAec"))
        Assert.Equal(5.0, CDbl(api.Executar("SELECT Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 1100 AND Contrato_aec = 7 AND Cod_aec = 1")))
        Assert.Equal(1, CInt(api.Executar("SELECT UltimoNum_Nc FROM NumControl WHERE Chave_Nc = '1100-ACOMPCONTRATO-7'")))
    End Sub
End Class
