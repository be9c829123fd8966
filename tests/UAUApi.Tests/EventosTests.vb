Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class EventosTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The sales events of the dates asked, their key split into sale, work and company.</summary>
    <Fact>
    Public Sub EventosDeVendaVemComAChaveSeparada()
        api.Executar("INSERT INTO Eventos (Chave_ev, Objeto_ev, Data_ev, Hora_ev, Evento_ev, Usuario_ev, Origem_ev) VALUES " &
            "('Venda : 12-OB700-7000', 'Venda', '1970-07-07', '1900-01-01 10:20:30', 'Alteracao', 'U7000', 'UAU'), " &
            "('Venda : 13-OB700-7000', 'Venda', '1970-08-07', '1900-01-01 11:00:00', 'Inclusao', 'U7000', 'UAU'), " &
            "('Pessoa : 7000', 'Pessoa', '1970-07-07', '1900-01-01 09:00:00', 'Inclusao', 'U7000', 'UAU')")

        Dim eventos = JArray.Parse(api.Postar("Eventos/ConsultarLogEventos", "{""Chave"":""Venda"",""DataInicial"":""1970-07-01"",""DataFinal"":""1970-07-31""}"))

        Assert.Equal({"7000|OB700|12|Alteracao"}, eventos.Select(Function(e) $"{e("Empresa")}|{e("Obra")}|{e("Venda")}|{e("TipoEvento")}"))
    End Sub

    ''' <summary>The keys the event log can be read by: the sales key, which brings the sales events back.</summary>
    <Fact>
    Public Sub ChavesDoLogDeEventosLevamAosEventos()
        api.Executar("INSERT INTO Eventos (Chave_ev, Objeto_ev, Data_ev, Hora_ev, Evento_ev, Usuario_ev, Origem_ev) VALUES " &
            "('Venda : 3-OB120-12002', 'Venda', '1971-12-02', '1900-01-01 08:00:00', 'Inclusao', 'U12002', 'UAU')")

        Dim chaves = JArray.Parse(api.Postar("Eventos/ConsultarChavesLogDeEventos", "{}")).Select(Function(c) CStr(c("Chave"))).ToList()
        Dim eventos = JArray.Parse(api.Postar("Eventos/ConsultarLogEventos", $"{{""Chave"":""{chaves.Single()}"",""DataInicial"":""1971-12-01"",""DataFinal"":""1971-12-31""}}"))

        Assert.Equal({"venda"}, chaves)
        Assert.Equal({"12002|OB120|3"}, eventos.Select(Function(e) $"{e("Empresa")}|{e("Obra")}|{e("Venda")}"))
    End Sub

    ''' <summary>A key other than the sales key is refused as unavailable.</summary>
    <Fact>
    Public Sub ChaveQueNaoEVendaRecusada()
        Dim resposta = api.Cliente.PostAsync("api/v1/Eventos/ConsultarLogEventos", New StringContent("{""Chave"":""Pessoa"",""DataInicial"":""1970-07-01"",""DataFinal"":""1970-07-31""}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Chave indisponível.", resposta.Content.ReadAsStringAsync().Result)
    End Sub
End Class
