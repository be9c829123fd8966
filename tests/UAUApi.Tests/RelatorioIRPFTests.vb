Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RelatorioIRPFTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The installment types left out of the income tax statement are those flagged so, with their description.</summary>
    <Fact>
    Public Sub ParcelasDesconsideradasSaoAsMarcadasForaDoIRPF()
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par, ForaIRPF_par) VALUES ('Z21', 'Fora 21', 1), ('Y21', 'Dentro 21', 0)")

        Dim tipos = CType(JArray.Parse(api.Postar("RelatorioIRPF/ConsultarParcelasDesconsideradas", "{}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"Z21 Fora 21"}, tipos.Select(Function(t) $"{t("Tipo_par")} {t("Descricao_par")}").Where(Function(t) t.Contains("21")))
    End Sub

    ''' <summary>
    ''' The paid-amounts statement of a sale, from the application server: what its client paid before the base year, in
    ''' it (each instalment paid in it listed) and what was owed at its end (the open instalments and those paid later).
    ''' </summary>
    <Fact>
    Public Sub DemonstrativoIRPFEmPdfTrazOsValoresPagos()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, Endereco_emp, Cidade_emp, UF_emp, CEP_emp) VALUES (32001, 'Construtora 32001', '32001000000100', 'Rua A', 'Goiania', 'GO', '74000000')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32001, 'IR01', 'Residencial 32001')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, ValorTot_Ven, TipoVenda_Ven) VALUES (32001, 'IR01', 32001, '2021-03-10', 300000, 0)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (32001, 'Rita 32001', 0, '32001000001')")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven, PorcTitular_Cven) VALUES (32001, 'IR01', 32001, 32001, 0, 100)")
        api.Executar("INSERT INTO ItensVenda (Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv) VALUES (32001, 'IR01', 32001, 32001, 1)")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (32001, 'IR01', 32001, 1, 'AP-32001')")
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('M32', 'Mensal 32001')")
        api.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, Data_Rec, DataVenci_Rec, Valor_Rec, VlJuros_Rec) VALUES " &
            "(32001, 'IR01', 32001, 1, 'M32', 1, '2022-05-10', '2022-05-10', 987.65, 0), (32001, 'IR01', 32001, 2, 'M32', 1, '2023-02-10', '2023-02-10', 1200.5, 0), " &
            "(32001, 'IR01', 32001, 3, 'M32', 1, '2023-03-12', '2023-03-10', 1300.25, 10), (32001, 'IR01', 32001, 4, 'M32', 1, '2024-01-10', '2023-04-10', 1450.45, 0)")
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc) VALUES (32001, 'IR01', 32001, 5, 'M32', 1, '2023-05-10', 1400)")

        Dim texto = api.ComServidorDeAplicacao(Function() api.Postar("RelatorioIRPF/GerarPDFRelIRPF", "{""ano_base"":2023,""vendasobras_empresa"":[[32001,""IR01"",32001]],""naomostradados_venda"":false}"))

        Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(JToken.Parse(texto).Value(Of String)()))
        ' Paid before 2023, in 2023 (1200.50 and 1300.25 with 10 of interest) and owed at its end (1400 open, 1450.45 paid in 2024).
        For Each valor In {"(987,650000)", "(2510,750000)", "(2850,450000)", "(1310,250000)"}
            Assert.Contains(valor, pdf)
        Next
    End Sub

    ''' <summary>The V2 paid-amounts statement (005's report) of a sale: what was paid before the base year, in it and owed at its end.</summary>
    <Fact>
    Public Sub DemonstrativoIRPFV2EmPdfTrazOsValoresPagos()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32047, 'Construtora 32047')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, ValorTot_Ven, TipoVenda_Ven) VALUES (32047, 'IR47', 32047, '2021-03-10', 250000, 0)")
        api.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, Data_Rec, DataVenci_Rec, Valor_Rec) VALUES " &
            "(32047, 'IR47', 32047, 1, 'M47', 1, '2022-05-10', '2022-05-10', 987.65), (32047, 'IR47', 32047, 2, 'M47', 1, '2023-02-10', '2023-02-10', 1200.5), " &
            "(32047, 'IR47', 32047, 3, 'M47', 1, '2023-03-10', '2023-03-10', 1300.25), (32047, 'IR47', 32047, 4, 'M47', 1, '2024-01-10', '2023-04-10', 1450.45)")
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc) VALUES (32047, 'IR47', 32047, 5, 'M47', 1, '2023-05-10', 1400)")

        Dim texto = api.ComServidorDeAplicacao(Function() api.Postar("RelatorioIRPF/GerarPDFRelIRPFV2", "{""ano_base"":2023,""vendasobras_empresa"":[[32047,""IR47"",32047]],""naomostradados_venda"":false}"))

        Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(JToken.Parse(texto).Value(Of String)()))
        ' Owed at the end of 2023: 1400 open and 1450.45 paid in 2024.
        For Each valor In {"Nome da Empresa: Construtora 32047", "Valor pago até 2022: 987,65", "Pago em 2023: 2.500,75", "Saldo Devedor: 2.850,45"}
            Assert.Contains(valor, pdf)
        Next
    End Sub

    ''' <summary>The data of the paid-amounts statement at a view date, from the application server: each sale's amounts and its instalments paid in the year.</summary>
    <Fact>
    Public Sub DadosDoDemonstrativoIRPFTrazemOsValoresPagos()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32002, 'Construtora 32002')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven) VALUES (32002, 'IR02', 32002, '2021-03-10')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (32002, 'Caio 32002', 0)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven, PorcTitular_Cven) VALUES (32002, 'IR02', 32002, 32002, 0, 100)")
        api.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, Data_Rec, DataVenci_Rec, Valor_Rec) VALUES " &
            "(32002, 'IR02', 32002, 1, 'P', 1, '2023-06-10', '2023-06-10', 700), (32002, 'IR02', 32002, 2, 'P', 1, '2023-07-10', '2023-07-10', 800)")

        Dim texto = api.ComServidorDeAplicacao(Function() api.Postar("RelatorioIRPF/ConsultarDadosDemonstrativoValoresPagosIPRF", "{""vendasobras_empresas"":[[32002,""IR02"",32002]],""data_visao"":""2023-12-31"",""tipos_parcelas"":""""}"))
        ' Each table's first row gives its column types.
        Dim tabelas = JArray.Parse(texto).Cast(Of JObject)().SelectMany(Function(t) t.Properties()).ToDictionary(Function(t) t.Name, Function(t) t.Value.Skip(1))
        Assert.Equal(1500D, tabelas("Parcelas").Single().Value(Of Decimal)("VlrPGnoAnoBase"))
        Assert.Equal({700D, 800D}, tabelas("parcelasrecebidas").Select(Function(p) p.Value(Of Decimal)("Valor_PrcVenda")))
    End Sub
End Class
