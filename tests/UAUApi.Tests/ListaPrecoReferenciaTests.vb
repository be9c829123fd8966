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

    ''' <summary>A list asked for by its number alone comes back whatever its status (here approved), with its own columns beside the labels the grouped query computes, and its payment-days rule (RegraDiasPgto) read from its rule column, not from its number of days.</summary>
    <Fact>
    Public Sub ListaConsultadaPeloNumeroVemComSuasColunas()
        Dim lista = api.Executar("INSERT INTO ListaPrecoReferencia (Descricao_lpr, Status_lpr, Tipo_lpr, DataVal_lpr, DataAlt_lpr, UrsAlt_lpr, RegraDiasPgto_lpr, DiasPagamento_lpr) " &
            "VALUES ('Consulta 8120', 2, 0, '2026-12-31', '2026-01-01', 'U8120', 1, 30); SELECT NumLista_lpr FROM ListaPrecoReferencia WHERE Descricao_lpr = 'Consulta 8120'")

        Dim listas = JArray.Parse(api.Postar("ListaPrecoReferencia/ConsultarListaPrecoReferencia", $"{{""NumeroLista"":{lista}}}"))

        Assert.Equal({"Consulta 8120"}, listas.Select(Function(l) CStr(l("Descricao"))))
        Assert.Equal("U8120", CStr(listas(0)("UsuarioAlteracao")))
        Assert.Equal("1", CStr(listas(0)("RegraDiasPgto")))
    End Sub

    ''' <summary>Inserts list 'Lista tag' (open) with input Itag (unit M3) and supplier tag, who holds the item unless told not; the list's number.</summary>
    Private Function ListaComItemDoFornecedor(tag As Integer, Optional fornecedorTemItem As Boolean = True) As Object
        api.Executar($"INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES ({tag}, 'Fornecedor {tag}'); INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I{tag}', 'Cimento', 'M3')")
        Dim lista = api.Executar($"INSERT INTO ListaPrecoReferencia (Descricao_lpr, Status_lpr) VALUES ('Lista {tag}', 0); SELECT NumLista_lpr FROM ListaPrecoReferencia WHERE Descricao_lpr = 'Lista {tag}'")
        api.Executar($"INSERT INTO ItensListaPrecoReferencia (NumLista_ilpr, CodIns_ilpr, Unidade_ilpr) VALUES ({lista}, 'I{tag}', 'M3'); " &
            $"INSERT INTO ListaPrecoReferForn (NumLista_lprf, CodForn_lprf, Status_lprf, UsrAlt_lprf) VALUES ({lista}, {tag}, 0, 'U{tag}')")
        If fornecedorTemItem Then api.Executar($"INSERT INTO ItensListaPrecoReferForn (NumLista_ilprf, CodIns_ilprf, CodForn_ilprf, Preco_ilprf, UsrAlt_ilprf) VALUES ({lista}, 'I{tag}', {tag}, 3, 'U{tag}')")
        Return lista
    End Function

    ''' <summary>A supplier's items of a list come back with the supplier's name and the input's description.</summary>
    <Fact>
    Public Sub ItensDaListaDoFornecedorVemComNomeEDescricao()
        Dim lista = ListaComItemDoFornecedor(60010)
        Dim itens = CType(JArray.Parse(api.Postar("ListaPrecoReferencia/ConsultarItensListaPrecoReferenciaPorFornecedor",
            $"{{""codigo_fornecedor"":60010,""numero_lista"":{lista}}}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"I60010 Fornecedor 60010 Cimento"}, itens.Select(Function(i) $"{i("CodIns_ilprf")} {i("Nome_pes")} {i("Descr_ins")}"))
    End Sub

    ''' <summary>A person marked supplier of a company (PesSGQ) is linked; one only client of it is not.</summary>
    <Fact>
    Public Sub VinculoDeFornecedorComEmpresa()
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, Emp_pes, Fornecedor_pes, Cliente_pes) VALUES (60020, 32759, 1, 0), (60021, 32759, 0, 1)")
        Assert.Equal("true", api.Postar("ListaPrecoReferencia/ExisteVinculoFornecedordaEmpresa", "{""codigo_pessoa"":60020}"))
        Assert.Equal("false", api.Postar("ListaPrecoReferencia/ExisteVinculoFornecedordaEmpresa", "{""codigo_pessoa"":60021}"))
    End Sub

    ''' <summary>A supplier's budgeted price of an item of an open list, in the list's unit, is written and stamped with the user who changed it.</summary>
    <Fact>
    Public Sub PrecoDoItemDoFornecedorEGravado()
        Dim lista = ListaComItemDoFornecedor(60030)
        Dim resposta = JArray.Parse(api.Postar("ListaPrecoReferencia/GravarItensPrecoReferenciaForn",
            $"{{""numero_lista"":{lista},""codigo_fornecedor"":60030,""listaitemprecoreferencia_forn"":[{{""CodFornecedor"":60030,""NumeroLista"":{lista},""CodIns"":""I60030"",""CodUnIns"":""M3"",""PrecoOrcadoIns"":12.5,""UsrAltIlprf"":""B60030""}}]}}"))
        Assert.Equal("OK", CStr(resposta(0)))
        Assert.Equal(12.5D, Convert.ToDecimal(api.Executar($"SELECT Preco_ilprf FROM ItensListaPrecoReferForn WHERE NumLista_ilprf = {lista} AND CodForn_ilprf = 60030")))
        Assert.Equal("B60030", CStr(api.Executar($"SELECT UsrAlt_ilprf FROM ItensListaPrecoReferForn WHERE NumLista_ilprf = {lista} AND CodForn_ilprf = 60030")))
    End Sub

    ''' <summary>A supplier put on a list with an input the list lacks: the supplier's item and the list's item (in the input's unit) are written.</summary>
    <Fact>
    Public Sub FornecedorInseridoComSeuItem()
        api.Permitir("ALLISTAPRECOREF")
        Dim lista = ListaComItemDoFornecedor(60040, False)
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I60041', 'Areia', 'M3')")
        api.Postar("ListaPrecoReferencia/InserirFornecedores", $"{{""NumeroLista"":{lista},""CodigoFornecedor"":60040,""ValorMinimoPedFOB"":0,""ValorMinimoPedCIF"":0,""DataInicio"":""2026-01-01"",""DataTermino"":""2026-12-31"",""Contato"":""Ana""," &
            """ItensPorFornecedor"":[{""CodigoItem"":""I60041"",""PrecoItem"":7,""QtdeMinima"":0,""Multiplo"":1,""DiasEntrega"":5,""TipoFrete"":0}]}")
        Assert.Equal("7 M3", CStr(api.Executar($"SELECT CAST(f.Preco_ilprf AS INT) || ' ' || r.Unidade_ilpr FROM ItensListaPrecoReferForn f JOIN ItensListaPrecoReferencia r " &
            $"ON r.NumLista_ilpr = f.NumLista_ilprf AND r.CodIns_ilpr = f.CodIns_ilprf WHERE f.NumLista_ilprf = {lista} AND f.CodForn_ilprf = 60040")))
    End Sub

    ''' <summary>A supplier given by CNPJ alone (no code) is found by it and gets its item.</summary>
    <Fact>
    Public Sub FornecedorDadoSoPeloCnpjRecebeSeuItem()
        api.Permitir("ALLISTAPRECOREF")
        Dim lista = ListaComItemDoFornecedor(60060, False)
        api.Executar("UPDATE Pessoas SET Cpf_pes = '60060000000106', AtInat_pes = 0 WHERE Cod_pes = 60060")
        api.Postar("ListaPrecoReferencia/InserirFornecedores", $"{{""NumeroLista"":{lista},""CPFCNPJ"":""60060000000106"",""ValorMinimoPedFOB"":0,""ValorMinimoPedCIF"":0,""DataInicio"":""2026-01-01"",""DataTermino"":""2026-12-31"",""Contato"":""Ana""," &
            """ItensPorFornecedor"":[{""CodigoItem"":""I60060"",""PrecoItem"":7,""QtdeMinima"":0,""Multiplo"":1,""DiasEntrega"":5,""TipoFrete"":0}]}")
        Assert.Equal(1, Convert.ToInt32(api.Executar($"SELECT COUNT(*) FROM ItensListaPrecoReferForn WHERE NumLista_ilprf = {lista} AND CodForn_ilprf = 60060")))
    End Sub

    ''' <summary>An item whose unit was changed stops the confirmation, whatever the order of the other items that fail.</summary>
    <Fact>
    Public Sub UnidadeAlteradaImpedeAConfirmacaoMesmoAntesDeOutraFalha()
        Dim lista = ListaComItemDoFornecedor(60070)
        api.Postar("ListaPrecoReferencia/GravarItensPrecoReferenciaForn", $"{{""numero_lista"":{lista},""codigo_fornecedor"":60070,""confirmar_lista"":1,""listaitemprecoreferencia_forn"":[" &
            String.Join(",", {"I60070", "I60071"}.Select(Function(c) $"{{""CodFornecedor"":60070,""NumeroLista"":{lista},""CodIns"":""{c}"",""CodUnIns"":""KG"",""PrecoOrcadoIns"":5}}")) & "]}")
        Assert.Equal(0, Convert.ToInt32(api.Executar($"SELECT Status_lprf FROM ListaPrecoReferForn WHERE NumLista_lprf = {lista} AND CodForn_lprf = 60070")))
    End Sub

    ''' <summary>A supplier's list confirmed is stamped with the user who confirms it, not left with the one who changed it before.</summary>
    <Fact>
    Public Sub ListaConfirmadaRegistraQuemConfirmou()
        Dim lista = ListaComItemDoFornecedor(50080)
        api.Postar("ListaPrecoReferencia/GravarItensPrecoReferenciaForn", $"{{""numero_lista"":{lista},""codigo_fornecedor"":50080,""confirmar_lista"":1,""usralt_ilprf"":""ADM50080"",""listaitemprecoreferencia_forn"":[]}}")
        Assert.Equal("1 ADM50080", CStr(api.Executar($"SELECT CAST(Status_lprf AS VARCHAR) || ' ' || UsrAlt_lprf FROM ListaPrecoReferForn WHERE NumLista_lprf = {lista} AND CodForn_lprf = 50080")))
    End Sub

    ''' <summary>A supplier put on a list with its input's code in small letters (i26300 for the stored I26300), which the input query finds, gets its item instead of being told the input is not registered.</summary>
    <Fact>
    Public Sub FornecedorInseridoComCodigoDoInsumoEmMinusculas()
        api.Permitir("ALLISTAPRECOREF")
        Dim lista = ListaComItemDoFornecedor(26300, False)
        api.Postar("ListaPrecoReferencia/InserirFornecedores", $"{{""NumeroLista"":{lista},""CodigoFornecedor"":26300,""ValorMinimoPedFOB"":0,""ValorMinimoPedCIF"":0,""DataInicio"":""2026-01-01"",""DataTermino"":""2026-12-31"",""Contato"":""Ana""," &
            """ItensPorFornecedor"":[{""CodigoItem"":""i26300"",""PrecoItem"":7,""QtdeMinima"":0,""Multiplo"":1,""DiasEntrega"":5,""TipoFrete"":0}]}")
        Assert.Equal(7, Convert.ToInt32(api.Executar($"SELECT Preco_ilprf FROM ItensListaPrecoReferForn WHERE NumLista_ilprf = {lista} AND CodForn_ilprf = 26300")))
    End Sub
End Class
