''' <summary>
''' Tests of the Reserva routes, run against the database through the shared ApiFixture. Each test
''' inserts its own rows with SQL, then either posts to a route and reads the DataSet-shaped JSON
''' answer through Linhas, or checks the stored result with a SELECT. Company 93 and product numbers
''' 9301 to 9319 keep each test's rows apart, and filters on those numbers keep rows left by other
''' tests in the shared database out of the assertions. Being in the "Api" xUnit collection, these
''' tests share one fixture instance and do not run in parallel with the other classes of that
''' collection.
''' </summary>
<Collection("Api")>
Public Class ReservaTests
    ''' <summary>
    ''' The fixture is shared by every test class of the "Api" collection, so rows inserted here
    ''' stay visible to later tests.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    ''' <summary>
    ''' xUnit passes the collection's single ApiFixture here for each test instance.
    ''' </summary>
    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A confirmed reservation (5) of a free unit is stored, and its event is logged as an inclusion.</summary>
    <Fact>
    Public Sub ReservaConfirmadaGravadaComEventoDeInclusao()
        ' Every test that calls Permitir does so before inserting or posting anything.
        api.Permitir("OBRESERVA")
        ' The login matches the Login_rsv sent in the reservation below.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('V93001', 'Vendedor 93001')")
        ' Work R9301 is also the Obra_unid of the units used in the expiry and deletion tests.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (93, 'R9301', 'Residencial 93001')")
        ' Vendido_unid 0 makes the unit free before the reservation is recorded.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9301, 1, 'R9301', 0)")
        ' The reservation is sent as a serialized DataSet: the first row of table "reserva" names
        ' each column's .NET type, and the second row holds the values, so status 5 and the client
        ' name reach the route as typed columns.
        Dim reserva = "[{""reserva"":[{""Num_rsv"":""System.Int32"",""Empresa_rsv"":""System.Int32"",""NumProd_rsv"":""System.Int32"",""NumPer_rsv"":""System.Int32"",""Vendedor_rsv"":""System.Int32"",""Login_rsv"":""System.String""," &
            """Data_rsv"":""System.DateTime"",""Periodo_rsv"":""System.Int32"",""Cliente_rsv"":""System.String"",""Fone_rsv"":""System.String"",""Status_rsv"":""System.Int32"",""DataConfir_rsv"":""System.DateTime""}," &
            "{""Num_rsv"":0,""Empresa_rsv"":93,""NumProd_rsv"":9301,""NumPer_rsv"":1,""Vendedor_rsv"":1,""Login_rsv"":""V93001"",""Data_rsv"":""2026-03-10T00:00:00"",""Periodo_rsv"":60," &
            """Cliente_rsv"":""Ana 93001"",""Fone_rsv"":""6230930001"",""Status_rsv"":5,""DataConfir_rsv"":""2026-03-10T00:00:00""}]}]"

        ' The whole reservation JSON goes in as one string property, so it is encoded twice: once
        ' here and once inside reserva.
        api.Postar("Reserva/GravarReserva", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dados_reserva_json = reserva}))

        ' The stored row is found by company and product only, because the posted Num_rsv was 0;
        ' the expected "5 Ana 93001" joins the status cast to text with the client name.
        Assert.Equal("5 Ana 93001", api.Executar("SELECT CAST(Status_rsv AS VARCHAR) + ' ' + Cliente_rsv FROM Reserva WHERE Empresa_rsv = 93 AND NumProd_rsv = 9301"))
        ' The event is found by a fragment of its description built from company and product, so
        ' only this test's event matches.
        Assert.Equal("Inclusão", api.Executar("SELECT Evento_ev FROM Eventos WHERE Objeto_ev = 'Reserva' AND Descricao_ev LIKE '%Empresa: 93; Produto: 9301;%'"))
    End Sub

    ''' <summary>A reservation read by its number; another reservation of the unit is left out.</summary>
    <Fact>
    Public Sub ReservaPorCodigo()
        api.Permitir("OBRESERVA")
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv, Cliente_rsv) VALUES (93, 9302, 1, 1, 4, '2026-03-10', 60, 1, 'Bia 93021'), (93, 9302, 1, 2, 5, '2026-03-10', 60, 1, 'Caio 93022')")

        ' The table is read by its name "Reserva", and Skip(1) drops its type row; both
        ' reservations share unit 9302/1, so only cod_reserva 2 picks one out.
        Dim reservas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Reserva/ConsultarReservaPorCodigo", "{""empresa"":93,""cod_produto"":9302,""cod_person"":1,""cod_reserva"":2}"))(0)("Reserva").Skip(1)
        ' Reservation 1 (Bia 93021) is on the same unit and must not be returned.
        Assert.Equal({"2 Caio 93022"}, reservas.Select(Function(r) $"{r("Num_rsv")} {r("Cliente_rsv")}"))
    End Sub

    ''' <summary>The status of a unit, reserved (2).</summary>
    <Fact>
    Public Sub StatusDaUnidade()
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9303, 1, 'R9301', 2)")

        ' The answer is compared as raw text: the unit's Vendido_unid of 2 comes back as "2".
        Assert.Equal("2", api.Postar("Reserva/ConsultarStatusUnidade", "{""empresa"":93,""cod_produto"":9303,""cod_person"":1}"))
    End Sub

    ''' <summary>The rows of the one table of a DataSet answer.</summary>
    Private Function Linhas(rota As String, json As String) As IEnumerable(Of Newtonsoft.Json.Linq.JToken)
        ' The first element of the answer is an object whose first property holds the table, and
        ' .First.First reaches that property's row array. This only fits answers whose first table
        ' is the one wanted, and Skip(1) drops its row of column types.
        Return Newtonsoft.Json.Linq.JArray.Parse(api.Postar("Reserva/" & rota, json))(0).First.First.Skip(1)
    End Function

    ''' <summary>A product is read by its number.</summary>
    <Fact>
    Public Sub DadosDoProduto()
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (9304, 'Torre 9304')")

        ' Only the product's description is checked; the other columns are not.
        Assert.Equal({"Torre 9304"}, Linhas("ConsultarDadosProduto", "{""cod_produto"":9304}").Select(Function(l) CStr(l("Descricao_psc"))))
    End Sub

    ''' <summary>The banks with accounts in the companies asked; a bank whose accounts are another company's is left out.</summary>
    <Fact>
    Public Sub BancosDasEmpresas()
        ' Bank 9306 is inserted only so there is a bank whose account belongs to company 94.
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (9305, 'Banco 9305'), (9306, 'Banco 9306')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco) VALUES (9305, 'C9305', 93), (9306, 'C9306', 94)")

        ' Only company 93 is asked for, so the account C9306 of company 94 must exclude bank 9306.
        Dim bancos = Linhas("ConsultarBancos", "{""usuario"":""TESTES"",""empresas"":""93""}").Select(Function(l) CInt(l("Numero_banco")))
        ' Restricting to 9305–9306 ignores banks that other tests or the base data have put in the
        ' database.
        Assert.Equal({9305}, bancos.Where(Function(b) b >= 9305 AndAlso b <= 9306))
    End Sub

    ''' <summary>The active accounts of a bank in the companies of the user's works; an inactive one is left out.</summary>
    <Fact>
    Public Sub ContasAtivasDoUsuario()
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U9307', 'R9307', 93)")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (9307, 'Banco 9307')")
        ' C93071 has AtInat_banco 0 and C93072 has 1; with enum_ativo 0 only the first is
        ' expected.
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, Tipo_banco, AtInat_banco) VALUES (9307, 'C93071', 93, 1, 0), (9307, 'C93072', 93, 1, 1)")

        Dim contas = Linhas("ConsultarCCorrente", "{""usuario"":""U9307"",""empresas"":""93"",""bancos"":""9307"",""tipos_conta"":""1"",""enum_ativo"":0}")
        ' Tipo comes back as text joining the number and its label, e.g. Tipo_banco 1 as "1 -
        ' Conta corrente".
        Assert.Equal({"C93071 1 - Conta corrente"}, contas.Select(Function(l) $"{l("Conta_banco")} {l("Tipo")}"))
    End Sub

    ''' <summary>The active CAPs of the type asked (surcharge and discount); a general one is left out.</summary>
    <Fact>
    Public Sub CapsDoTipo()
        ' The two CAPs differ only in TipoCap_Cger, 1 against 0, so asking for type 1 leaves
        ' CAP9308B out.
        api.Executar("INSERT INTO CAP (Codigo_cger, Desc_cger, TipoCap_Cger, AtInat_cger) VALUES ('CAP9308A', 'Acrescimo 9308', 1, 0), ('CAP9308B', 'Geral 9308', 0, 0)")

        Dim caps = Linhas("ConsultarCAPs", "{""enumtipoca_p"":1}").Select(Function(l) CStr(l("Codigo_cger")))
        Assert.Equal({"CAP9308A"}, caps.Where(Function(c) c.StartsWith("CAP9308")))
    End Sub

    ''' <summary>The active categories of movement type; an inactive one is left out.</summary>
    <Fact>
    Public Sub CategoriasContFinanAtivas()
        api.Executar("INSERT INTO CategoriasDeTipoDeMovimentacao (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('CT9309A', 'Taxa 9309', 0), ('CT9309B', 'Antiga 9309', 1)")

        ' The route takes no parameters, so an empty body is posted.
        Dim categorias = Linhas("ConsultarCategContFinan", "").Select(Function(l) CStr(l("Codigo_cger")))
        Assert.Equal({"CT9309A"}, categorias.Where(Function(c) c.StartsWith("CT9309")))
    End Sub

    ''' <summary>The active categories of financial movement; an inactive one is left out.</summary>
    <Fact>
    Public Sub CategoriasMovFinanAtivas()
        api.Executar("INSERT INTO CategoriasDeMovFin (Codigo_cmf, Desc_cmf, AtInat_cmf) VALUES ('M9310', 'Reserva 9310', 0), ('N9310', 'Antiga 9310', 1)")

        Dim categorias = Linhas("ConsultarCategMovFinan", "").Select(Function(l) CStr(l("Codigo_cmf")))
        ' The two codes start with different letters, so they are told apart from other rows by
        ' their shared ending.
        Assert.Equal({"M9310"}, categorias.Where(Function(c) c.EndsWith("9310")))
    End Sub

    ''' <summary>The standard histories of the types asked, with the universal type 0; another type is left out.</summary>
    <Fact>
    Public Sub HistoricosDosTiposEUniversais()
        ' Type 5 is asked for, type 0 is universal, and type 6 must be left out.
        api.Executar("INSERT INTO HistoricoPadrao (Codigo_cger, Desc_cger, Tipo_cger) VALUES ('H9311A', 'Taxa 9311', 5), ('H9311B', 'Geral 9311', 0), ('H9311C', 'Outro 9311', 6)")

        Dim historicos = Linhas("ConsultarHistoricoPadrao", "{""tipos_historico"":""5""}").Select(Function(l) CStr(l("Codigo_cger")))
        ' The answer's order is not part of the check, so the codes are sorted before comparing.
        Assert.Equal({"H9311A", "H9311B"}, historicos.Where(Function(c) c.StartsWith("H9311")).OrderBy(Function(c) c))
    End Sub

    ''' <summary>The work's charge setting (the one it names for the work) with its bank and account.</summary>
    <Fact>
    Public Sub ParametroDeCobrancaDaObra()
        ' The work names parameter 2 in NumPcbObra_obr and parameter 1 in NumPcbAdm_obr; with
        ' enumparam_obra 1 the route must pick number 2.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, NumPcbObra_obr, NumPcbAdm_obr) VALUES (93, 'R9312', 'Residencial 9312', 2, 1)")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (9312, 'Banco 9312')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, Descri_banco) VALUES (9312, 'C9312', 93, 'Conta 9312')")
        ' Both parameters point to the same bank and account, so only Descr_pcb shows which one
        ' was chosen.
        api.Executar("INSERT INTO ParametroCobranca (Empresa_pcb, Num_pcb, Descr_pcb, NumeroBanco_pcb, ContaBanco_pcb) VALUES (93, 1, 'Adm 9312', 9312, 'C9312'), (93, 2, 'Obra 9312', 9312, 'C9312')")

        Dim parametros = Linhas("ConsultaParametroCobrancaObra", "{""empresa"":93,""obra"":""R9312"",""enumparam_obra"":1}")
        Assert.Equal({"Obra 9312 Banco 9312 Conta 9312"}, parametros.Select(Function(l) $"{l("Descr_pcb")} {l("Nome_banco")} {l("Descri_banco")}"))
    End Sub

    ''' <summary>The newest reservations of the unit, as many as asked, newest first.</summary>
    <Fact>
    Public Sub UltimasReservasDaUnidade()
        ' The DataCad_rsv dates run 1, 2, 3 March; reservations 1, 2 and 3 have sellers 1, 2 and 3
        ' and statuses 3, 4 and 1.
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Vendedor_rsv, Status_rsv, DataCad_rsv) VALUES (93, 9313, 1, 1, 1, 3, '2026-03-01'), (93, 9313, 1, 2, 2, 4, '2026-03-02'), (93, 9313, 1, 3, 3, 1, '2026-03-03')")

        ' With qtd_consecutiva 2 the oldest reservation, from 1 March, is dropped.
        Dim reservas = Linhas("ConsultarUltimasReservas", "{""empresa"":93,""cod_produto"":9313,""num_person"":1,""qtd_consecutiva"":2}")
        ' The newest comes first: seller 3 with status 1, then seller 2 with status 4.
        Assert.Equal({"3 1", "2 4"}, reservas.Select(Function(l) $"{l("Vendedor_rsv")} {l("Status_rsv")}"))
    End Sub

    ''' <summary>An active reservation past its period expires (3) and its reserved unit comes free (0).</summary>
    <Fact>
    Public Sub ReservaVencidaExpiradaEUnidadeLiberada()
        ' The unit starts with Vendido_unid 2, so the test can see it change to 0.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9314, 1, 'R9301', 2)")
        ' Unlike the other reservations inserted in these tests, this one has TempoIndet_rsv 0 and
        ' status 1.
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Login_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv) VALUES (93, 9314, 1, 1, 'V93001', 1, '2026-01-10', 60, 0)")

        ' The route takes no parameters, so it acts on every reservation in the database, not only
        ' this unit's.
        api.Postar("Reserva/ExpirarReservas", "")

        ' Joining on company, product and period ties the reservation to its own unit, giving
        ' "status vendido" in one string.
        Assert.Equal("3 0", api.Executar("SELECT CAST(Status_rsv AS VARCHAR) + ' ' + CAST(Vendido_unid AS VARCHAR) FROM Reserva INNER JOIN UnidadePer ON Empresa_unid = Empresa_rsv AND Prod_unid = NumProd_rsv AND NumPer_unid = NumPer_rsv WHERE Empresa_rsv = 93 AND NumProd_rsv = 9314"))
    End Sub

    ''' <summary>The unit's only reservation is deleted, the unit comes free (0) and the deletion is logged.</summary>
    <Fact>
    Public Sub ReservaExcluidaEUnidadeLiberada()
        api.Permitir("OBRESERVA")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9315, 1, 'R9301', 2)")
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv) VALUES (93, 9315, 1, 1, 5, '2026-03-10', 60, 1)")

        ' num_proposta is 0, so the reservation is found by product, period and number alone.
        api.Postar("Reserva/ExcluirReserva", "{""empresa"":93,""obra"":""R9301"",""num_proposta"":0,""cod_produto"":9315,""cod_person"":1,""cod_reserva"":1}")

        ' The count of the product's reservations and the unit's Vendido_unid are read together;
        ' "0 0" means the row is gone and the unit is free.
        Assert.Equal("0 0", api.Executar("SELECT CAST((SELECT COUNT(*) FROM Reserva WHERE Empresa_rsv = 93 AND NumProd_rsv = 9315) AS VARCHAR) + ' ' + CAST(Vendido_unid AS VARCHAR) FROM UnidadePer WHERE Empresa_unid = 93 AND Prod_unid = 9315"))
        Assert.Equal("Exclusão", api.Executar("SELECT Evento_ev FROM Eventos WHERE Objeto_ev = 'Reserva' AND Descricao_ev LIKE '%Empresa: 93; Produto: 9315;%'"))
    End Sub

    ''' <summary>The control data of the unit's reservations in the statuses asked, with product, company and seller names.</summary>
    <Fact>
    Public Sub DadosDeControleDasReservas()
        api.Permitir("OBRESERVA")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (9316, 'Torre 9316')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (9316, 'Empresa 9316')")
        ' The person code matches Vendedor_rsv below, which gives the Nome_pes column of the
        ' answer.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (9316, 'Vendedor 9316')")
        ' Reservation 1 has status 5 and reservation 2 has status 4, so with the list "1,5" only
        ' number 1 should come back.
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Vendedor_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv) VALUES (9316, 9316, 1, 1, 9316, 5, '2026-03-10', 60, 1), (9316, 9316, 1, 2, 9316, 4, '2026-03-10', 60, 1)")

        ' status is a comma-separated list of codes.
        Dim reservas = Linhas("ConsultarDadosControleReserva", "{""empresa"":9316,""cod_produto"":9316,""cod_person"":1,""status"":""1,5""}")
        Assert.Equal({"1 Torre 9316 Empresa 9316 Vendedor 9316"}, reservas.Select(Function(l) $"{l("Num_rsv")} {l("Descricao_psc")} {l("Desc_emp")} {l("Nome_pes")}"))
    End Sub

    ''' <summary>The unit's reservations in the statuses asked; one in another status is left out.</summary>
    <Fact>
    Public Sub ReservasDosStatus()
        api.Permitir("OBRESERVA")
        ' The reservations differ only in status and client, 4 against 5.
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv, Cliente_rsv) VALUES (93, 9317, 1, 1, 4, '2026-03-10', 60, 1, 'Dani 93171'), (93, 9317, 1, 2, 5, '2026-03-10', 60, 1, 'Edu 93172')")

        Assert.Equal({"1 Dani 93171"}, Linhas("ConsultarReservas", "{""empresa"":93,""cod_produto"":9317,""cod_person"":1,""status"":""4""}").Select(Function(r) $"{r("Num_rsv")} {r("Cliente_rsv")}"))
    End Sub

    ''' <summary>The reservation of a proposal of the work; another proposal's is left out.</summary>
    <Fact>
    Public Sub ReservaDaProposta()
        api.Permitir("OBRESERVA")
        ' Two units, periods 1 and 2 of product 9318, each carry one reservation.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid) VALUES (93, 9318, 1, 'R9318', 2), (93, 9318, 2, 'R9318', 2)")
        ' The block's range 1 to 100 covers both proposals, 18 and 19.
        api.Executar("INSERT INTO PropostaBloco (Empresa_prp, Obra_prp, Num_prp, NumInicio_prp, NumFim_prp) VALUES (93, 'R9318', 1, 1, 100)")
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv, NumProposta_rsv, Cliente_rsv) VALUES (93, 9318, 1, 1, 5, '2026-03-10', 60, 1, 18, 'Fabi 9318'), (93, 9318, 2, 1, 5, '2026-03-10', 60, 1, 19, 'Gil 9318')")

        ' Only the reservation with NumProposta_rsv 18 matches, so Gil 9318 on proposal 19 is left
        ' out.
        Assert.Equal({"Fabi 9318"}, Linhas("ConsultaReservaPorProposta", "{""empresa"":93,""obra"":""R9318"",""num_proposta"":18}").Select(Function(r) CStr(r("Cliente_rsv"))))
    End Sub

    ''' <summary>The seller's active and confirmed reservations of the unit; his cancelled one is left out.</summary>
    <Fact>
    Public Sub ReservasDoVendedor()
        api.Permitir("OBRESERVA")
        ' Both reservations are the same seller's on the same unit; only status, 5 against 4,
        ' tells them apart.
        api.Executar("INSERT INTO Reserva (Empresa_rsv, NumProd_rsv, NumPer_rsv, Num_rsv, Vendedor_rsv, Status_rsv, Data_rsv, Periodo_rsv, TempoIndet_rsv) VALUES (93, 9319, 1, 1, 9319, 5, '2026-03-10', 60, 1), (93, 9319, 1, 2, 9319, 4, '2026-03-10', 60, 1)")

        Assert.Equal({1}, Linhas("ConsultarReservaVendedor", "{""empresa"":93,""num_prod"":9319,""num_per"":1,""vendedor"":9319}").Select(Function(r) CInt(r("Num_rsv"))))
    End Sub
End Class
