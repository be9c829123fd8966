Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ListaPrecoReferenciaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Asked for the lists already sent to it (1), a supplier gets those, not the ones still being prepared.</summary>
    <Fact>
    Public Sub FornecedorRecebeAsListasJaEncaminhadas()
        api.Executar("INSERT INTO ListaPrecoReferencia (Descricao_lpr, Status_lpr) VALUES ('Enviada 8110', 0), ('Preparo 8110', 0)")
        api.Executar("INSERT INTO ListaPrecoReferForn (NumLista_lprf, CodForn_lprf, Status_lprf) " &
            "SELECT NumLista_lpr, 8110, CASE WHEN Descricao_lpr = 'Enviada 8110' THEN 1 ELSE 0 END FROM ListaPrecoReferencia WHERE Descricao_lpr LIKE '% 8110'")

        Dim listas = CType(JArray.Parse(api.Postar("ListaPrecoReferencia/ConsultarListaPrecoReferenciaFornPorFornecedor",
            "{""codigo_fornecedor"":8110,""statuslista_fornecedor"":1}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"Enviada 8110"}, listas.Select(Function(l) CStr(l("Descricao_lpr"))))
    End Sub

    ''' <summary>A supplier's items are checked against the inputs all at once: of three codes, only the one not registered is named.</summary>
    <Fact>
    Public Sub ItensDoFornecedorSemInsumoCadastradoSaoApontados()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (25010, 'Fornecedor 25010')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I25011', 'Areia', 'M3'), ('I25012', 'Brita', 'M3')")
        Dim lista = api.Executar("INSERT INTO ListaPrecoReferencia (Descricao_lpr, Status_lpr) VALUES ('Lista 25010', 0); SELECT NumLista_lpr FROM ListaPrecoReferencia WHERE Descricao_lpr = 'Lista 25010'")

        Dim resposta = api.Cliente.PostAsync("api/v1/ListaPrecoReferencia/AtualizarItemFornecedor", New StringContent(
            $"{{""NumeroLista"":{lista},""CodigoFornecedor"":25010,""DataInicio"":""2026-01-01"",""DataTermino"":""2026-12-31"",""Contato"":""Ana"",""ItensPorFornecedor"":[" &
            String.Join(",", {"I25011", "I25012", "I25013"}.Select(Function(c) $"{{""CodigoItem"":""{c}"",""PrecoItem"":1,""TipoFrete"":0}}")) & "]}",
            Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Dim mensagem = resposta.Content.ReadAsStringAsync().Result
        Assert.Contains("I25013", mensagem)
        Assert.DoesNotContain("I25011", mensagem)
    End Sub

    ''' <summary>A list asked for by its number alone comes back whatever its status (here approved), with its own columns beside the labels the grouped query computes.</summary>
    <Fact>
    Public Sub ListaConsultadaPeloNumeroVemComSuasColunas()
        Dim lista = api.Executar("INSERT INTO ListaPrecoReferencia (Descricao_lpr, Status_lpr, Tipo_lpr, DataVal_lpr, DataAlt_lpr, UrsAlt_lpr) " &
            "VALUES ('Consulta 8120', 2, 0, '2026-12-31', '2026-01-01', 'U8120'); SELECT NumLista_lpr FROM ListaPrecoReferencia WHERE Descricao_lpr = 'Consulta 8120'")

        Dim listas = JArray.Parse(api.Postar("ListaPrecoReferencia/ConsultarListaPrecoReferencia", $"{{""NumeroLista"":{lista}}}"))

        Assert.Equal({"Consulta 8120"}, listas.Select(Function(l) CStr(l("Descricao"))))
        Assert.Equal("U8120", CStr(listas(0)("UsuarioAlteracao")))
    End Sub
End Class
