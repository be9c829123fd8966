<Collection("Api")>
Public Class ReservaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A confirmed reservation (5) of a free unit is stored, and its event is logged as an inclusion.</summary>
    <Fact>
    Public Sub ReservaConfirmadaGravadaComEventoDeInclusao()
        api.Permitir("OBRESERVA")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('V93001', 'Vendedor 93001')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (93, 'R9301', 'Residencial 93001')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9301, 1, 'R9301', 0)")
        Dim reserva = "[{""reserva"":[{""Num_rsv"":""System.Int32"",""Empresa_rsv"":""System.Int32"",""NumProd_rsv"":""System.Int32"",""NumPer_rsv"":""System.Int32"",""Vendedor_rsv"":""System.Int32"",""Login_rsv"":""System.String""," &
            """Data_rsv"":""System.DateTime"",""Periodo_rsv"":""System.Int32"",""Cliente_rsv"":""System.String"",""Fone_rsv"":""System.String"",""Status_rsv"":""System.Int32"",""DataConfir_rsv"":""System.DateTime""}," &
            "{""Num_rsv"":0,""Empresa_rsv"":93,""NumProd_rsv"":9301,""NumPer_rsv"":1,""Vendedor_rsv"":1,""Login_rsv"":""V93001"",""Data_rsv"":""2026-03-10T00:00:00"",""Periodo_rsv"":60," &
            """Cliente_rsv"":""Ana 93001"",""Fone_rsv"":""6230930001"",""Status_rsv"":5,""DataConfir_rsv"":""2026-03-10T00:00:00""}]}]"

        api.Postar("Reserva/GravarReserva", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dados_reserva_json = reserva}))

        Assert.Equal("5 Ana 93001", api.Executar("SELECT CAST(Status_rsv AS VARCHAR) + ' ' + Cliente_rsv FROM Reserva WHERE Empresa_rsv = 93 AND NumProd_rsv = 9301"))
        Assert.Equal("Inclusão", api.Executar("SELECT Evento_ev FROM Eventos WHERE Objeto_ev = 'Reserva' AND Descricao_ev LIKE '%Empresa: 93; Produto: 9301;%'"))
    End Sub

    ''' <summary>A reservation read by its number; another reservation of the unit is left out.</summary>
    <Fact>
    Public Sub ReservaPorCodigo()
        api.Permitir("OBRESERVA")
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv, Cliente_rsv) VALUES (93, 9302, 1, 1, 4, '2026-03-10', 60, 1, 'Bia 93021'), (93, 9302, 1, 2, 5, '2026-03-10', 60, 1, 'Caio 93022')")

        Dim reservas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Reserva/ConsultarReservaPorCodigo", "{""empresa"":93,""cod_produto"":9302,""cod_person"":1,""cod_reserva"":2}"))(0)("Reserva").Skip(1)
        Assert.Equal({"2 Caio 93022"}, reservas.Select(Function(r) $"{r("Num_rsv")} {r("Cliente_rsv")}"))
    End Sub

    ''' <summary>The status of a unit, reserved (2).</summary>
    <Fact>
    Public Sub StatusDaUnidade()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9303, 1, 'R9301', 2)")

        Assert.Equal("2", api.Postar("Reserva/ConsultarStatusUnidade", "{""empresa"":93,""cod_produto"":9303,""cod_person"":1}"))
    End Sub
End Class
