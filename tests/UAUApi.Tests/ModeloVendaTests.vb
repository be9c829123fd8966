Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ModeloVendaTests
    Private ReadOnly api As ApiFixture
    Private Shared cadastrado As Boolean

    ''' <summary>
    ''' The work 5721/MV571 (holidays of the company), the instalment type M57, the index I571 and the payment
    ''' method 57 the work names for M57; the due-date type MV57 (monthly) is set by each test that needs it.
    ''' </summary>
    Public Sub New(api As ApiFixture)
        Me.api = api
        If cadastrado Then Return
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, ValidaFeriado_Obr) VALUES (5721, 'MV571', 'Obra 5721', 0)")
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par, AtInat_par) VALUES ('M57', 'Mensal 57', 0)")
        api.Executar("INSERT INTO Indices (Cod_idx, Descr_idx, AtInat_idx, Tipo_idx) VALUES ('I571', 'Indice 571', 0, 0)")
        api.Executar("INSERT INTO MeiosDeRecebimento (Num_Mdr, Descricao_Mdr, AtInat_Mdr) VALUES (57, 'Meio 57', 0)")
        api.Executar("INSERT INTO ParcelasMeioRecebimento (Num_Pmr, NumMdr_Pmr, TipoPar_Pmr, Empresa_Pmr, Obra_Pmr) VALUES (5721, 57, 'M57', 5721, 'MV571')")
        cadastrado = True
    End Sub

    ''' <summary>Runs teste with the monthly due-date type MV57, taken out again after (Proposta/BuscaTiposVencimento lists every type).</summary>
    Private Sub ComTipoMensal(teste As Action)
        api.Executar("INSERT INTO TipoVenc (Cod_tv, Descr_tv, AtInat_tv, Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, Util_tv, AntProrr_tv) VALUES ('MV57', 'Mensal 57', 0, 1, 'M', 1, 0, '', 0, 0, 0)")
        Try
            teste()
        Finally
            api.Executar("DELETE FROM TipoVenc WHERE Cod_tv = 'MV57'")
        End Try
    End Sub

    ''' <summary>The sale model numero of the work 5721/MV571, approved, and its CAPs of kinds 0 and 1 (A… and B… by TipoCap).</summary>
    Private Sub Modelo(numero As Integer)
        api.Executar("INSERT INTO ModeloVenda (Num_Mven, Descricao_Mven, GerarResiduo_MVen, ReajusteAnual_Mven, CorrecaoAtr_Mven, RetroagirIdx_Mven, JurContrato_Mven, CorrecaoProRata_Mven, " &
                     "Adiantamento_Mven, Multa_Mven, Juros_Mven, CarenciaAtraso_Mven, PlanoIndexador_Mven, UsrCad_Mven, DataCad_Mven, Atinat_Mven, AniversarioContr_Mven, CobrarTaxaBol_Mven, " &
                     "CapProvisaoCurto_Mven, CapProvisaoLongo_Mven, CarenciaAtrasoCorrecao_Mven, AntecipaCorrecao_Mven, CobrarJurosRecPosChave_Mven, MultaFracionada_Mven, AntecipaJurosLinear_mven, " &
                     "PeriodoMesReajuste_Mven, ZerarCorrecaoNegativa_Mven, JuroAtrasoMensal_mven, CorrecaoCrescente_Mven, CorrecaoAtrasoPerson_mven, PendAprov_mven, JurosAnual_Mven, PeriodoMesJuros_Mven, " &
                     "BuscaDtContrDataBaseResiduo_mven, QtdDifMesesDataBaseResiduo_mven, AnteciparCorrecaoProxPer_Mven, CobrarHonorario_Mven) " &
                     $"VALUES ({numero}, 'Modelo {numero}', 0, 0, 0, 0, 0, 0, 0, 2, 1, 0, 0, 'TESTES', '2031-01-01', 0, 0, 0, 'CP', 'LP', 0, 0, 0, 0, 0, 12, 0, 0, 0, 0, 1, 0, 12, 0, 0, 0, 0)")
        api.Executar($"INSERT INTO ModVenObr (NumMven_MvObr, Empresa_MvObr, Obra_MvObr, UsrCad_MvObr, DataCad_MvObr, Obs_MvObr, Tipo_MvObr) VALUES ({numero}, 5721, 'MV571', 'TESTES', '2031-01-01', '', 0)")
        api.Executar("INSERT INTO ModVenCap (NumMven_mvc, TipoCap_mvc, TipoParcelamento_mvc, Cap_mvc) VALUES " &
                     String.Join(", ", Enumerable.Range(0, 13).Select(Function(t) $"({numero}, {t}, 0, 'A{t}'), ({numero}, {t}, 1, 'B{t}')")))
    End Sub

    ''' <summary>An instalment row of the model: tipo (TipoParcContrato) of qtde instalments of porcParc (a value when fixo).</summary>
    Private Sub ParcelaDoModelo(modelo As Integer, num As Integer, tipo As Integer, qtde As Integer, porcParc As Double, fixo As Integer, Optional porcSegJuros As String = "NULL")
        api.Executar("INSERT INTO ModVenParcela (NumMven_MvPar, Num_MvPar, TipoPar_MvPar, Qtde_MvPar, Reajuste_MvPar, PlanoIdx_MvPar, Juros_MvPar, Amortizacao_MvPar, PossuiCorrecao_MvPar, " &
                     "Frequencia_MvPar, PorcParc_MvPar, DtJurosComJuros_MvPar, DataIniParc_MvPar, BuscaDtContrParc_MvPar, DataIniReaj_MvPar, BuscaDtContrReaj_MvPar, TipoValor_MvPar, " &
                     "QtdeParcelaCalculado_MvPar, DataIniJuros_MvPar, BuscaDtContrJuros_MvPar, PorcSegJuros_MvPar, CarenciaAtraso_mvpar, CarenciaAtrasoCorrecao_mvpar, CobrarJurosProRata_mvpar, " &
                     "QtdDifMesesDtContrReaj_MvPar, QtdDifMesesDtContrJuros_MvPar, QtdDifMesesDtContrParc_MvPar, CobrarJurosProRataPrimeiroMes_MvPar, Competencia_MvPar, TipoParcContrato_MvPar, " &
                     "CobrarMulta_MvPar, CobrarJurosAtr_MvPar, CobrarTxAdm_MvPar, CobrarImposto_MvPar, CobrarCorrecao_MvPar, CobrarCPMF_MvPar, RepassarLocador_MvPar, BegEndParc_MvPar) " &
                     $"VALUES ({modelo}, {num}, 'M57', {qtde}, 'I571', 1, 1, 0, 0, 'MV57', {porcParc.ToString(Globalization.CultureInfo.InvariantCulture)}, 0, '2031-01-10', 1, '2031-01-10', 1, {fixo}, " &
                     $"0, '2031-01-10', 1, {porcSegJuros}, 0, 0, 0, 0, 0, 0, 0, 0, {tipo}, 1, 1, 0, 0, 1, 0, 1, 0)")
    End Sub

    ''' <summary>A proposal's parameter of model 5711 for GerarParcelasProposta.</summary>
    Private Function Parametro(num As Integer, tipoContrato As Integer, qtde As Integer, total As Double, data As String, Optional segundoJuros As String = "") As String
        Return $"{{""numParametro"":{num},""numParcela"":{qtde},""valorParcela"":1,""valorTotalParcela"":{total.ToString(Globalization.CultureInfo.InvariantCulture)},""dataParcela"":""{data}""," &
               $"""dataReajuste"":""{data}"",""dataJuros"":""{data}"",""juros"":1.5,""tipoParcela"":""M57"",""frequencia"":""MV57"",""reajuste"":""I571"",""planoIndexParcela"":1," &
               $"""numModeloVenda"":5711,""tipoContrato"":{tipoContrato},""cobrarMulta"":1{segundoJuros}}}"
    End Function

    Private Function GerarParcelas(redistribuir As Boolean, utilizarCap As Boolean, ParamArray parametros As String()) As JArray
        Return JArray.Parse(api.Postar("ModeloVenda/GerarParcelasProposta", $"{{""parametromodelovenda"":[{String.Join(",", parametros)}],""codigoEmpresa"":5721,""codigoObra"":""MV571""," &
                                                                           $"""redistribuirValor"":{redistribuir.ToString.ToLower},""utilizarCap"":{utilizarCap.ToString.ToLower},""tipoVenda"":0}}"))
    End Function

    ''' <summary>
    ''' Each parameter is a group of its instalments, numbered in the group and across the proposal, the first due on its date
    ''' and each next one a month on (the due-date type); the total is divided to the cent, the rate goes as a fraction, and
    ''' the payment method is the one the work names for the instalment type.
    ''' </summary>
    <Fact>
    Public Sub ParcelasGeradasDosParametros()
        Modelo(5711)
        ComTipoMensal(
            Sub()
                Dim parcelas = GerarParcelas(False, False, Parametro(1, 0, 3, 1000, "2031-01-10"), Parametro(2, 1, 2, 500, "2031-02-15"))
                Assert.Equal({"1 1 1 2031-01-10 333.33", "2 2 1 2031-02-10 333.33", "3 3 1 2031-03-10 333.33", "4 1 2 2031-02-15 250", "5 2 2 2031-03-15 250"},
                             parcelas.Select(Function(p) $"{p("chaveParcelaGerada")} {p("numeroParcela")} {p("grupoParcela")} {CDate(p("dataVencimento")):yyyy-MM-dd} {CDbl(p("valorParcela")).ToString(Globalization.CultureInfo.InvariantCulture)}"))
                Assert.Equal("0.015 3 57 MV57 I571", $"{CDbl(parcelas(0)("jurosParcela")).ToString(Globalization.CultureInfo.InvariantCulture)} {CInt(parcelas(0)("qtdTotalGrupo"))} {parcelas(0)("meioPreferencialRecebimento")} {parcelas(0)("tipoVencimentoParcela")} {parcelas(0)("planoIndexReajuste")}")
            End Sub)
    End Sub

    ''' <summary>With redistribution, the cent the division leaves goes to the first instalment of its kind (contract), not to the costs'.</summary>
    <Fact>
    Public Sub DiferencaDeArredondamentoNaPrimeiraParcelaDoTipo()
        Modelo(5712)
        ComTipoMensal(
            Sub()
                Dim parcelas = GerarParcelas(True, False, Parametro(1, 0, 3, 1000, "2031-01-10").Replace("5711", "5712"), Parametro(2, 1, 2, 500, "2031-02-15").Replace("5711", "5712"))
                Assert.Equal({333.34, 333.33, 333.33, 250, 250}, parcelas.Select(Function(p) CDbl(p("valorParcela"))))
            End Sub)
    End Sub

    ''' <summary>With the CAPs, each instalment takes those of its model for its kind (TipoParcContrato), the kind's own order of TipoCap.</summary>
    <Fact>
    Public Sub CapsDoModeloPorTipoDaParcela()
        Modelo(5713)
        ComTipoMensal(
            Sub()
                Dim parcelas = GerarParcelas(False, True, Parametro(1, 0, 1, 100, "2031-01-10").Replace("5711", "5713"), Parametro(2, 1, 1, 50, "2031-01-10").Replace("5711", "5713"))
                Assert.Equal({"A0 A2 0 1", "B0 B1 1 1"}, parcelas.Select(Function(p) $"{p("cap")} {p("capJuros")} {p("tipoParcelamento")} {p("cobrarMulta")}"))
            End Sub)
    End Sub

    ''' <summary>The second interest sent with a parameter comes with its instalments (the rate as a fraction).</summary>
    <Fact>
    Public Sub SegundoJurosDoParametro()
        Modelo(5714)
        ComTipoMensal(
            Sub()
                Dim parcela = GerarParcelas(False, False, Parametro(1, 0, 1, 100, "2031-01-10", ",""dataSegundoJuros"":""2032-01-10"",""percentualSegundoJuros"":2").Replace("5711", "5714")).Single()
                Assert.Equal("2032-01-10 0.02", $"{CDate(parcela("dataSegundoJuros")):yyyy-MM-dd} {CDbl(parcela("percentualSegundoJuros")).ToString(Globalization.CultureInfo.InvariantCulture)}")
            End Sub)
    End Sub

    ''' <summary>A due-date type not registered refuses the parameters with the check's message (400) and generates nothing.</summary>
    <Fact>
    Public Sub TipoDeVencimentoNaoCadastradoRecusado()
        Modelo(5715)
        Dim resposta = api.Cliente.PostAsync("api/v1/ModeloVenda/GerarParcelasProposta", New Net.Http.StringContent(
            $"{{""parametromodelovenda"":[{Parametro(1, 0, 1, 100, "2031-01-10").Replace("5711", "5715")}],""codigoEmpresa"":5721,""codigoObra"":""MV571""}}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("O tipo de vencimento: MV57 não está cadastrado no UAU ou está inativo!", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' A renegotiation of a sale: the model's fixed row takes its value and the percentage row its share of the rest, and the
    ''' instalments are numbered in their group (NumParc_pg) and across the schedule (NumParcGer_pg).
    ''' </summary>
    <Fact>
    Public Sub ModeloDeRenegociacao()
        Modelo(5716)
        ParcelaDoModelo(5716, 1, 0, 1, 100, 1)
        ParcelaDoModelo(5716, 2, 0, 2, 100, 0)
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, TipoVenda_Ven, Data_Ven) VALUES (5721, 'MV571', 5716, 0, '2031-01-01')")
        ComTipoMensal(
            Sub()
                Dim renegociacao = JObject.Parse(api.Postar("ModeloVenda/MontarModeloRenegociacao", "{""codModeloVenda"":5716,""empresa"":5721,""obra"":""MV571"",""numVenda"":5716,""ValorRenegContrato"":1000}"))
                Assert.Equal({"1/1 100", "1/2 450", "2/3 450"}, renegociacao("Parc_Geradas").Select(Function(p) $"{p("NumParc_pg")}/{p("NumParcGer_pg")} {CInt(p("Valor_pg"))}"))
            End Sub)
    End Sub

    ''' <summary>The rows of the one table of a DataSet answer.</summary>
    Private Function Linhas(rota As String, json As String) As IEnumerable(Of JToken)
        Return JArray.Parse(api.Postar("ModeloVenda/" & rota, json))(0).First.First.Skip(1)
    End Function

    ''' <summary>The model read by its number.</summary>
    <Fact>
    Public Sub ModeloPorChave()
        Modelo(5717)
        Assert.Equal({"Modelo 5717"}, Linhas("ConsultarModeloDeVendaPorChave", "{""nummodelo_venda"":5717}").Select(Function(l) CStr(l("Descricao_Mven"))))
    End Sub

    ''' <summary>A model with a contract row (1) and a costs row (2).</summary>
    Private Sub ModeloComContratoECustas(numero As Integer)
        Modelo(numero)
        ParcelaDoModelo(numero, 1, 0, 12, 90, 0)
        ParcelaDoModelo(numero, 2, 1, 2, 10, 0)
    End Sub

    ''' <summary>The model's instalment rows of the kind asked (costs, 1); the contract row is left out.</summary>
    <Fact>
    Public Sub ParcelasDoModeloPorTipoDeParcelamento()
        ModeloComContratoECustas(5718)
        ComTipoMensal(Sub() Assert.Equal({2}, Linhas("ConsultarParcelasModeloVendaTipoParc", "{""nummodelo_venda"":5718,""tipo_parcelamento"":1}").Select(Function(l) CInt(l("Num_MvPar")))))
    End Sub

    ''' <summary>The model's instalment rows of the kind asked (contract, 0); the costs row is left out.</summary>
    <Fact>
    Public Sub BuscarParcelasDoModeloPorTipo()
        ModeloComContratoECustas(5729)
        ComTipoMensal(Sub() Assert.Equal({1}, Linhas("BuscarModeloVendaParcelas", "{""nummodelo_venda"":5729,""tipo_parcelamento"":0}").Select(Function(l) CInt(l("Num_MvPar")))))
    End Sub

    ''' <summary>All the model's instalment rows, with their due-date type.</summary>
    <Fact>
    Public Sub TodasAsParcelasDoModelo()
        ModeloComContratoECustas(5730)
        ComTipoMensal(Sub() Assert.Equal({"1 MV57  Mensal 57", "2 MV57  Mensal 57"}, Linhas("ConsultarParcelasModeloVenda", "{""nummodelo_venda"":5730}").Select(Function(l) $"{l("Num_MvPar")} {l("Frequencia")}").OrderBy(Function(n) n)))
    End Sub

    ''' <summary>The instalment types of the model's rows of a kind, each with its category.</summary>
    <Fact>
    Public Sub TiposDeParcelaDoModelo()
        Modelo(5719)
        ParcelaDoModelo(5719, 1, 0, 12, 90, 0)
        Assert.Equal({"M57"}, Linhas("ConsultarParcelasModVenda", "{""codmodelo_venda"":5719,""tipo_parcelamento"":0}").Select(Function(l) CStr(l("TipoPar_MvPar"))))
    End Sub

    ''' <summary>The sum of the model's fixed contract rows (value x quantity); a percentage row adds nothing.</summary>
    <Fact>
    Public Sub TotalDasParcelasFixas()
        Modelo(5720)
        ParcelaDoModelo(5720, 1, 0, 3, 150, 1)
        ParcelaDoModelo(5720, 2, 0, 12, 90, 0)
        ComTipoMensal(
            Sub()
                Assert.Equal(450, CDbl(api.Postar("ModeloVenda/CalculaValorTotalParcelasFixasModeloDeVendas", "{""nummodelo_venda"":5720,""empresa"":5721,""obra"":""MV571"",""mdt_venda"":""2031-01-01""}")))
            End Sub)
    End Sub

    ''' <summary>A contract row without the date it says is informed (0) fails the dates check.</summary>
    <Fact>
    Public Sub DatasDoModeloSemDataInformada()
        Modelo(5722)
        ParcelaDoModelo(5722, 1, 0, 12, 100, 0)
        api.Executar("UPDATE ModVenParcela SET BuscaDtContrJuros_MvPar = 0, DataIniJuros_MvPar = NULL WHERE NumMven_MvPar = 5722")
        ComTipoMensal(Sub() Assert.Equal("false", api.Postar("ModeloVenda/VerificarDatasModeloVenda", "{""codmodelo_venda"":5722}")))
    End Sub

    ''' <summary>A model with a second interest rate on a row.</summary>
    <Fact>
    Public Sub SegundaTaxaDeJurosDoModelo()
        Modelo(5723)
        ParcelaDoModelo(5723, 1, 0, 12, 100, 0, "0.5")
        ComTipoMensal(Sub() Assert.Equal("true", api.Postar("ModeloVenda/VerificarSegundaTaxaJuros", "{""codmodelo_venda"":5723}")))
    End Sub

    ''' <summary>The CAPs of the model's contract kind (0) only.</summary>
    <Fact>
    Public Sub CapsDoContrato()
        Modelo(5724)
        Dim caps = Linhas("ConsultarCapsDoModeloDeVenda", "{""codmodelo_venda"":5724}").Select(Function(l) CStr(l("Cap_mvc")))
        Assert.Equal(Enumerable.Range(0, 13).Select(Function(t) $"A{t}").OrderBy(Function(c) c), caps.OrderBy(Function(c) c))
    End Sub

    ''' <summary>The whole model: its instalment rows, insurance, index plans, CAPs and works.</summary>
    <Fact>
    Public Sub ModeloCompleto()
        Modelo(5725)
        ParcelaDoModelo(5725, 1, 0, 12, 100, 0)
        api.Executar("INSERT INTO ModeloVendaSeguro (Num_mvseg, Tipo_mvseg, PorTaxa_mvseg, Valor_mvseg, UsrCad_mvseg, DataCad_mvseg, Cap_mvseg) VALUES (5725, 1, 0, 30, 'TESTES', '2031-01-01', 'S1')")
        api.Executar("INSERT INTO ModVenPlanoIdx (NumMven_MvIdx, NumPlano_MvIdx, CodIdx_MvIdx, BuscaDtContr_MvIdx, QtdDifMesesDtContr_MvIdx) VALUES (5725, 1, 'I571', 1, 0)")
        ComTipoMensal(
            Sub()
                Dim lido = JObject.Parse(api.Postar("ModeloVenda/ConsultarModeloVenda", "{""codModeloVenda"":5725}"))("modeloVenda")
                Assert.Equal("Modelo 5725 12 30 I571 26 MV571", $"{lido("descricao")} {CInt(lido("modeloVendaParcela")(0)("qtdParcela"))} {CInt(lido("modeloVendaSeguro")(0)("valorSeguro"))} " &
                             $"{lido("modeloVendaPlanoIdx")(0)("codPlanoIdx")} {lido("modeloVendaCap").Count} {lido("modeloVendaObra")(0)("obra")}")
            End Sub)
    End Sub

    ''' <summary>The index plans of the model with their index.</summary>
    <Fact>
    Public Sub PlanoIndexadorDoModelo()
        Modelo(5726)
        api.Executar("INSERT INTO ModVenPlanoIdx (NumMven_MvIdx, NumPlano_MvIdx, CodIdx_MvIdx, BuscaDtContr_MvIdx, QtdDifMesesDtContr_MvIdx) VALUES (5726, 1, 'I571', 1, 0)")
        Assert.Equal({"I571 Indice 571"}, Linhas("BuscarPlanoIndexador", "{""nummodelo_venda"":5726}").Select(Function(l) $"{l("CodIdx_MvIdx")} {l("Descr_idx")}"))
    End Sub

    ''' <summary>The active models of the work, with the fields asked.</summary>
    <Fact>
    Public Sub ModelosDaObra()
        Modelo(5727)
        Dim modelos = Linhas("ConsultarModeloDeVenda", "{""obra"":""MV571"",""empresa"":5721,""nummodelo_venda"":5727,""eat_inat"":0,""campos_retornados"":""Num_Mven,Descricao_Mven"",""tipo"":0}")
        Assert.Equal({"5727 Modelo 5727"}, modelos.Select(Function(l) $"{l("Num_Mven")} {l("Descricao_Mven")}"))
    End Sub

    ''' <summary>The insurance of the model.</summary>
    <Fact>
    Public Sub SeguroDoModelo()
        Modelo(5728)
        api.Executar("INSERT INTO ModeloVendaSeguro (Num_mvseg, Tipo_mvseg, PorTaxa_mvseg, Valor_mvseg, UsrCad_mvseg, DataCad_mvseg, Cap_mvseg) VALUES (5728, 2, 1, 0.5, 'TESTES', '2031-01-01', 'S2')")
        Assert.Equal({"2 S2"}, Linhas("ConsultarModeloDeVendaSeguroPorChave", "{""nummodelo_venda"":5728}").Select(Function(l) $"{l("Tipo_mvseg")} {l("Cap_mvseg")}"))
    End Sub
End Class
