Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class BoletoServicesTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A slip's printed message: the fields of the instruction are filled from the installment the slip pays (its
    ''' number and total, sale, works, value and due date), in capitals.
    ''' </summary>
    <Fact>
    Public Sub MensagemDoBoletoPreencheOsCamposComSuaParcela()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (2, 'Beta')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (2, 'OB5', 'Vila')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (8, 'Davi')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (1, 'Banco do Brasil')")
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('P', 'Parcela')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (55, 1, 8, 2)")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (55, 1, 3, 'P', 1, 2, 'OB5', 10, 100.5)")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc) VALUES (3, 'P', 1, 2, 'OB5', 10, '2024-02-10', 12)")

        Dim texto = api.Postar("BoletoServices/ObterMensagemDoBoleto",
            "{""seu_numero"":55,""cod_banco"":1,""cod_empresa"":2,""carteira"":""17"",""instrucao"":""Parcela [Nº da Parcela]/[Total de Parcela] da venda [Nº Venda] obra [Obra], valor [Valor da Parcela], vence em [Data de Vencimento]""}")
        Assert.Equal("""PARCELA 3  /12  DA VENDA 10     OBRA OB5  , VALOR 100,50, VENCE EM 10/02/2024""", texto)
    End Sub

    ''' <summary>
    ''' A booklet of one slip, in both layouts (three slips a page upright, two a page across): a PDF that holds the
    ''' captions of the booklet's slip.
    ''' </summary>
    <Fact>
    Public Sub CarneDoBoletoSaiEmPdfNasDuasDisposicoes()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (4, 'Delta', '12345678000190', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (9, 'Eva', 0, '12345678909')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (104, 'Caixa')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                     "VALUES (56, 104, 9, 4, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/000056', '')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (56, 104, 4, 'OB6', 12)")

        For Each disposicao In {"""CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false",
                                """CarneTresBoletosPaginaNaVertical"": false, ""CarneDoisBoletosPaginaNaHorizontal"": true"}
            Dim texto = api.Postar("BoletoServices/GerarPDFCarne", "{""filtroChavesBoleto"": [{""banco"": 104, ""seuNumero"": 56}], " & disposicao & "}")
            Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(CStr(JArray.Parse(texto)(0)("carne"))))
            Assert.StartsWith("%PDF", pdf)
            Assert.Contains("(Parcela/Plano)", pdf)
        Next
    End Sub

    ''' <summary>A slip's first e-mail send is dated in the send column, a later one in the resend column.</summary>
    <Fact>
    Public Sub EnvioDoBoletoDataPrimeiroOEnvioDepoisOReenvio()
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (10100, 9910, 10100, 10000)")

        api.Postar("BoletoServices/AtualizarDataEnvioBoleto", "{""cod_banco"":9910,""nosso_numero"":10100}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Boleto WHERE SeuNum_Bol = 10100 AND Banco_Bol = 9910 AND DataEnvioPorEmail_bol IS NOT NULL AND DataReenvioPorEmail_bol IS NULL")))

        api.Postar("BoletoServices/AtualizarDataEnvioBoleto", "{""cod_banco"":9910,""nosso_numero"":10100}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Boleto WHERE SeuNum_Bol = 10100 AND Banco_Bol = 9910 AND DataReenvioPorEmail_bol IS NOT NULL")))
    End Sub

    ''' <summary>A slip of a correspondent bank (044) is issued under the bank that serves it (237-2) with its own logo and payee.</summary>
    <Fact>
    Public Sub BoletoDeBancoCorrespondenteSaiPeloBancoQueOAtende()
        Dim banco = CType(JArray.Parse(api.Postar("BoletoServices/GerarBoletoDoBancoCorrespondente", "{""ident_banco"":""044"",""dig_banco"":""7"",""logo_banco"":"""",""cedente_banco"":"""",""campo_livre"":""""}"))(0), JObject)
        Dim linha = banco.Properties().First().Value.Last
        Assert.Equal("237-2 B044", $"{linha("IdentBanco")}-{linha("DigBanco")} {linha("LogoBanco")}")
        Assert.StartsWith("BANCO BVA S.A", CStr(linha("CedenteBanco")))
    End Sub

    ''' <summary>A slip's PDF: one already kept is answered as kept; one not yet kept is drawn, a PDF with the slip's captions.</summary>
    <Fact>
    Public Sub PdfDoBoletoGuardadoVemComoEstaEONovoEDesenhado()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) SELECT 10001, 'Dez mil e um', '12345678000190', 1 WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 10001)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (10101, 'Ema Reis', 0, '12345678909')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) SELECT 104, 'Caixa' WHERE NOT EXISTS (SELECT 1 FROM Bancos WHERE Numero_banco = 104)")
        For Each numero In {10101, 10102}
            api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                         $"VALUES ({numero}, 104, 10101, 10001, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/0{numero}', '')")
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({numero}, 104, 10001, 'B1000', 10101)")
        Next
        api.Executar("UPDATE Boleto SET BoletoBase64_bol = 'JVBERi0xLjQgZ3VhcmRhZG8=' WHERE SeuNum_Bol = 10101 AND Banco_Bol = 104")

        Assert.Equal("""JVBERi0xLjQgZ3VhcmRhZG8=""", api.Postar("BoletoServices/GerarPDFBoleto", "{""cod_banco"":104,""seu_numero"":10101}"))

        Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(JToken.Parse(api.Postar("BoletoServices/GerarPDFBoleto", "{""cod_banco"":104,""seu_numero"":10102}")).Value(Of String)()))
        Assert.StartsWith("%PDF", pdf)
    End Sub

    ''' <summary>
    ''' The holders of the sale a slip pays are counted once each however many of its installments the slip holds, and
    ''' only the main holders (type 0), not the others.
    ''' </summary>
    <Fact>
    Public Sub QuantidadeDeTitularesDoBoleto()
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES " &
            "(15050, 15050, 1, 'P', 1, 15000, 'B1505', 15050), (15050, 15050, 2, 'P', 1, 15000, 'B1505', 15050), (15051, 15050, 1, 'P', 1, 15000, 'B1505', 15051)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES " &
            "(15000, 'B1505', 15050, 15050, 0), (15000, 'B1505', 15050, 15051, 0), (15000, 'B1505', 15050, 15052, 1), (15000, 'B1505', 15051, 15050, 0)")

        Dim titulares = Function(seuNumero As Integer) CInt(api.Postar("BoletoServices/ObterQtdTitular", "{""cod_banco"":""15050"",""seu_numero"":""" & seuNumero & """}"))
        Assert.Equal(2, titulares(15050))
        Assert.Equal(1, titulares(15051))
    End Sub

    ''' <summary>A bar code's digitable line: its fields in the line's order, each of the first three with its modulo 10 digit.</summary>
    <Fact>
    Public Sub LinhaDigitavelDoCodigoDeBarras()
        Assert.Equal("""00190.50095 40144.816069 06809.350314 3 37370000000100""",
            api.Postar("BoletoServices/ObterLinhaDigitavel", "{""codigode_barras"":""00193373700000001000500940144816060680935031""}"))
    End Sub
End Class
