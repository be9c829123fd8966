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
End Class
