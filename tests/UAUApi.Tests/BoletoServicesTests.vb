' Checks the slip (boleto) routes of the API end to end. Most tests insert rows straight into the
' database through the fixture, post a JSON body to a BoletoServices route, and compare the answer
' text and, where the route writes, the rows afterwards. All classes of the "Api" collection share
' one ApiFixture and so one database. That is why each test keys its rows by numbers of its own
' and some inserts are guarded by NOT EXISTS. A single-string answer comes back as quoted JSON
' text, so expected values carry their own quotes. Tabular answers are unwrapped by Linhas, and
' settings rows are deleted before use or removed in a Finally.
Imports Newtonsoft.Json.Linq

''' <summary>
''' Putting the class in the "Api" collection makes xUnit hand it the same ApiFixture instance as
''' the other classes of that collection and run those classes one after another, not in parallel.
''' </summary>
<Collection("Api")>
Public Class BoletoServicesTests
    ''' <summary>
    ''' Holds the HTTP client, the Executar database helper and the Postar shortcut the tests below
    ''' use.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    ''' <summary>
    ''' xUnit injects the collection's fixture here. Apart from this reference the class keeps no
    ''' state of its own.
    ''' </summary>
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
        ' Slip 55 at bank 1 belongs to payer 8 and company 2. Its installment is reached only
        ' through the RecebAuto row below.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (55, 1, 8, 2)")
        ' Ties slip 55 at bank 1 to installment 3 of type P, general number 1, sale 10 of works
        ' OB5, with value 100.5. These keys must match the ContasReceber row for the due date and
        ' total to be found.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (55, 1, 3, 'P', 1, 2, 'OB5', 10, 100.5)")
        ' Supplies the due date 2024-02-10 and the group total 12 that the [Total de Parcela]
        ' field prints.
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc) VALUES (3, 'P', 1, 2, 'OB5', 10, '2024-02-10', 12)")

        ' The instruction holds six bracketed fields. Each is replaced by the installment's value,
        ' and the whole text is then put in capitals.
        Dim texto = api.Postar("BoletoServices/ObterMensagemDoBoleto",
            "{""seu_numero"":55,""cod_banco"":1,""cod_empresa"":2,""carteira"":""17"",""instrucao"":""Parcela [Nº da Parcela]/[Total de Parcela] da venda [Nº Venda] obra [Obra], valor [Valor da Parcela], vence em [Data de Vencimento]""}")
        ' Trace: installment 3 is padded to three places as "3  " and total 12 as "12 ". Sale 10
        ' takes six places as "10    " and works OB5 five as "OB5  ". Value 100.5 is written the
        ' Brazilian way as "100,50" and the due date as 10/02/2024. The outer quotes belong to the
        ' JSON string.
        Assert.Equal("""PARCELA 3  /12  DA VENDA 10     OBRA OB5  , VALOR 100,50, VENCE EM 10/02/2024""", texto)

        ' A works code holding an apostrophe: the message is still made.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (2, 'O''B6', 'Vila')")
        ' A second payer and slip, kept apart from slip 55 so the apostrophe case has installment
        ' rows of its own.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (40160, 'Dora')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (40160, 1, 40160, 2)")
        ' Same installment keys as slip 55 but works O'B6 (the doubled quote is SQL's escape) and
        ' sale 40160. The route has to carry the apostrophe through its own lookup of the
        ' installment.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (40160, 1, 3, 'P', 1, 2, 'O''B6', 40160, 100.5)")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc) VALUES (3, 'P', 1, 2, 'O''B6', 40160, '2024-02-10', 12)")
        ' Only the due date field is asked. The date coming back shows the installment was found
        ' despite the apostrophe in its works code.
        Assert.Equal("""VENCE EM 10/02/2024""", api.Postar("BoletoServices/ObterMensagemDoBoleto",
            "{""seu_numero"":40160,""cod_banco"":1,""cod_empresa"":2,""carteira"":""17"",""instrucao"":""Vence em [Data de Vencimento]""}"))
    End Sub

    ''' <summary>A grouped slip's message gives the rent month its two installments share once.</summary>
    <Fact>
    Public Sub MensagemDoBoletoAgrupadoDaACompetenciaUmaVez()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32762, 'Emp 32762')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32762, 'H6502', 'Obra H6502')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (65020, 'Ivo')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (32764, 'Banco 32764')")
        ' Type HC with description Aluguel is the installment kind both rows below use.
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('HC', 'Aluguel')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (65021, 32764, 65020, 32762)")
        ' Two installments, 3 and 4, are paid by the same slip 65021, and both have a rent period
        ' starting 2024-03-01.
        For Each parcela In {3, 4}
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (65021, 32764, {parcela}, 'HC', 1, 32762, 'H6502', 65020, 100)")
            ' DataIniPeriodoAluguel_prc holds the period start that the [Competência] field prints
            ' as month/year.
            api.Executar($"INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc, DataIniPeriodoAluguel_prc) VALUES ({parcela}, 'HC', 1, 32762, 'H6502', 65020, '2024-03-10', 12, '2024-03-01')")
        Next

        ' Both installments give 03/2024, and the field prints it once in parentheses rather than
        ' once per installment.
        Assert.Equal("""(03/2024)""", api.Postar("BoletoServices/ObterMensagemDoBoleto", "{""seu_numero"":65021,""cod_banco"":32764,""cod_empresa"":32762,""carteira"":""17"",""instrucao"":""[Competência]""}"))
    End Sub

    ''' <summary>
    ''' The early-payment lines of a slip's message take the sale's last readjusted installment (ContasReceberCalc)
    ''' when none of the slip's installments comes after it, its discount printed whole in its 15 places (as its value
    ''' beside it), not cut at 10.
    ''' </summary>
    <Fact>
    Public Sub MensagemDoBoletoDaAUltimaParcelaReajustada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32751, 'Emp 32751')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32751, 'M4540', 'Obra M4540')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (45400, 'Ana')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (32751, 'Banco 32751')")
        ' Type Q45 is the installment kind of this sale only, described as Parcela.
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('Q45', 'Parcela')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (45400, 32751, 45400, 32751)")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (45400, 32751, 3, 'Q45', 1, 32751, 'M4540', 45400, 100)")
        ' Installment 3 is the sale's only receivable, so none of the slip's installments comes
        ' after the sale's last one.
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc) VALUES (3, 'Q45', 1, 32751, 'M4540', 45400, '2024-02-10', 12)")
        ' ContasReceberCalc holds the readjusted values. ValParcela 10000500.25 is printed as the
        ' last installment's value, and ValParcelaAntec 500 is its value when paid early.
        api.Executar("INSERT INTO ContasReceberCalc (Empresa_crc, Obra_crc, NumVend_crc, NumParc_crc, Tipo_crc, NumParcGer_crc, DataCalc_crc, ValParcela_crc, ValParcelaAntec_crc) VALUES (32751, 'M4540', 45400, 3, 'Q45', 1, '2024-02-01', 10000500.25, 500)")

        ' Trace: the discount is 10000500.25 - 500 = 10000000.25, printed as "10.000.000,25". That
        ' is 13 characters, so a 10-place field would cut it. The text between the start and end
        ' markers is kept and put in capitals.
        Assert.Equal("""ULTIMA 10.000.500,25 DESCONTO 10.000.000,25""", api.Postar("BoletoServices/ObterMensagemDoBoleto",
            "{""seu_numero"":45400,""cod_banco"":32751,""cod_empresa"":32751,""carteira"":""17"",""instrucao"":""[Início Mensagem de Antecipação]Ultima [Valor da última parcela da venda] Desconto [Valor de desconto da última parcela da venda][Fim Mensagem de Antecipação]""}"))
    End Sub

    ''' <summary>
    ''' A booklet of one slip, in both layouts (three slips a page upright, two a page across): a PDF that holds the
    ''' captions of the booklet's slip, among them its other additions as added to the value charged ("(+)").
    ''' </summary>
    <Fact>
    Public Sub CarneDoBoletoSaiEmPdfNasDuasDisposicoes()
        ' The booklet route reads company, payer and bank to draw the slip, so each is seeded with
        ' its name and document number.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (4, 'Delta', '12345678000190', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (9, 'Eva', 0, '12345678909')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (104, 'Caixa')")
        ' Slip 56 carries the columns the booklet reads: dates, value 100.5, zero deductions and
        ' additions, a 25-character free field and the nosso número 14/000056.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                     "VALUES (56, 104, 9, 4, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/000056', '')")
        ' Links slip 56 to company 4, works OB6 and sale 12.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (56, 104, 4, 'OB6', 12)")

        ' Each string is spliced into the request body. The two flags pick the three-per-page
        ' upright layout or the two-per-page landscape one.
        For Each disposicao In {"""CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false",
                                """CarneTresBoletosPaginaNaVertical"": false, ""CarneDoisBoletosPaginaNaHorizontal"": true"}
            ' filtroChavesBoleto picks slips by bank and slip number. The answer is a JSON array
            ' whose first object holds the booklet under "carne".
            Dim texto = api.Postar("BoletoServices/GerarPDFCarne", "{""filtroChavesBoleto"": [{""banco"": 104, ""seuNumero"": 56}], " & disposicao & "}")
            ' The carne property is the PDF in Base64. ISO-8859-1 maps each byte to one character,
            ' so the accented caption text inside the PDF can be searched as a string.
            Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(CStr(JArray.Parse(texto)(0)("carne"))))
            Assert.StartsWith("%PDF", pdf)
            Assert.Contains("(Parcela/Plano)", pdf)
            ' PDF string literals escape parentheses with a backslash. The caption "(+) Outros
            ' acréscimos" therefore appears as "\(+\) Outros acréscimos" inside the literal's own
            ' parentheses. The comparison ignores case.
            Assert.Contains("\(+\) Outros acréscimos)", pdf, StringComparison.OrdinalIgnoreCase)
        Next
        ' A slip numbered past the Integer range (SeuNum_Bol is a BIGINT) gives its booklet as well.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                     "VALUES (3000052311, 104, 9, 4, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/052311', '')")
        ' Links the large slip number to the same company, works and sale as slip 56.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (3000052311, 104, 4, 'OB6', 12)")
        ' Both layout flags are false here, and the request is still answered with a booklet.
        Dim longo = api.Postar("BoletoServices/GerarPDFCarne", "{""filtroChavesBoleto"": [{""banco"": 104, ""seuNumero"": 3000052311}], ""CarneTresBoletosPaginaNaVertical"": false, ""CarneDoisBoletosPaginaNaHorizontal"": false}")
        ' "JVBERi" is the Base64 form of "%PDF", so the check works without decoding.
        Assert.StartsWith("JVBERi", CStr(JArray.Parse(longo)(0)("carne")))
    End Sub

    ''' <summary>
    ''' A booklet by a sale's remittance: a PDF that holds the captions of the sale's slip in that remittance.
    ''' </summary>
    <Fact>
    Public Sub CarneDaRemessaDaVendaSaiEmPdf()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (32500, 'Remessa 32500', '32500000000100', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (32500, 'Lia', 0, '32500000001')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (32500, 'Banco 32500')")
        ' NumArq_Bol 7 places slip 32500 in remittance 7, the number the filter asks for.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, NumArq_Bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, " &
                     "ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) VALUES (32500, 32500, 32500, 32500, 7, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/032500', '')")
        ' Gives the works B3250 and sale 32500 that the remittance filter matches, together with
        ' company 32500.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (32500, 32500, 32500, 'B3250', 32500)")

        ' filtroVendaRemessa picks slips by company, remittance number, works and sale instead of
        ' by slip keys.
        Dim texto = api.Postar("BoletoServices/GerarPDFCarne", "{""filtroVendaRemessa"": {""empresa"": 32500, ""numeroRemessa"": 7, ""obra"": ""B3250"", ""venda"": 32500}, " &
                               """CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false}")
        Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(CStr(JArray.Parse(texto)(0)("carne"))))
        Assert.StartsWith("%PDF", pdf)
        Assert.Contains("(Parcela/Plano)", pdf)
    End Sub

    ''' <summary>A slip's first e-mail send is dated in the send column, a later one in the resend column.</summary>
    <Fact>
    Public Sub EnvioDoBoletoDataPrimeiroOEnvioDepoisOReenvio()
        ' Only the keys and owners are set, so both e-mail date columns start null.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (10100, 9910, 10100, 10000)")

        ' nosso_numero carries the value stored in SeuNum_Bol, 10100. The answer is not checked,
        ' only the row.
        api.Postar("BoletoServices/AtualizarDataEnvioBoleto", "{""cod_banco"":9910,""nosso_numero"":10100}")
        ' After the first call only DataEnvioPorEmail_bol is filled.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Boleto WHERE SeuNum_Bol = 10100 AND Banco_Bol = 9910 AND DataEnvioPorEmail_bol IS NOT NULL AND DataReenvioPorEmail_bol IS NULL")))

        ' The same call again: the send date is already set, so this time the resend column is
        ' filled.
        api.Postar("BoletoServices/AtualizarDataEnvioBoleto", "{""cod_banco"":9910,""nosso_numero"":10100}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Boleto WHERE SeuNum_Bol = 10100 AND Banco_Bol = 9910 AND DataReenvioPorEmail_bol IS NOT NULL")))
    End Sub

    ''' <summary>A slip of a correspondent bank (044) is issued under the bank that serves it (237-2) with its own logo and payee.</summary>
    <Fact>
    Public Sub BoletoDeBancoCorrespondenteSaiPeloBancoQueOAtende()
        ' Logo, payee and free field are sent empty, and the route fills them from the bank that
        ' serves 044.
        Dim banco = CType(JArray.Parse(api.Postar("BoletoServices/GerarBoletoDoBancoCorrespondente", "{""ident_banco"":""044"",""dig_banco"":""7"",""logo_banco"":"""",""cedente_banco"":"""",""campo_livre"":""""}"))(0), JObject)
        ' The answer is an array whose first object has one property holding rows. Last takes the
        ' final row.
        Dim linha = banco.Properties().First().Value.Last
        ' Bank 044 with digit 7 comes back as 237 with digit 2 and logo B044.
        Assert.Equal("237-2 B044", $"{linha("IdentBanco")}-{linha("DigBanco")} {linha("LogoBanco")}")
        Assert.StartsWith("BANCO BVA S.A", CStr(linha("CedenteBanco")))
    End Sub

    ''' <summary>A slip's PDF: one already kept is answered as kept; one not yet kept is drawn, a PDF with the slip's captions.</summary>
    <Fact>
    Public Sub PdfDoBoletoGuardadoVemComoEstaEONovoEDesenhado()
        ' Company 10001 is guarded by NOT EXISTS, like bank 104 below, so the test runs whether or
        ' not another test has already put that row in the shared database.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) SELECT 10001, 'Dez mil e um', '12345678000190', 1 WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 10001)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (10101, 'Ema Reis', 0, '12345678909')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) SELECT 104, 'Caixa' WHERE NOT EXISTS (SELECT 1 FROM Bancos WHERE Numero_banco = 104)")
        For Each numero In {10101, 10102}
            ' Two slips alike except for number and nosso número (14/010101, 14/010102).
            api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                         $"VALUES ({numero}, 104, 10101, 10001, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/0{numero}', '')")
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({numero}, 104, 10001, 'B1000', 10101)")
        Next
        ' Only slip 10101 gets a stored Base64 document. Slip 10102 keeps none and has to be
        ' drawn.
        api.Executar("UPDATE Boleto SET BoletoBase64_bol = 'JVBERi0xLjQgZ3VhcmRhZG8=' WHERE SeuNum_Bol = 10101 AND Banco_Bol = 104")

        ' The stored text is returned as it is, wrapped as a JSON string, not drawn again.
        Assert.Equal("""JVBERi0xLjQgZ3VhcmRhZG8=""", api.Postar("BoletoServices/GerarPDFBoleto", "{""cod_banco"":104,""seu_numero"":10101}"))

        ' JToken.Parse and Value(Of String) unwrap the JSON string before the Base64 decoding.
        Dim pdf = Text.Encoding.GetEncoding("iso-8859-1").GetString(Convert.FromBase64String(JToken.Parse(api.Postar("BoletoServices/GerarPDFBoleto", "{""cod_banco"":104,""seu_numero"":10102}")).Value(Of String)()))
        Assert.StartsWith("%PDF", pdf)
    End Sub

    ''' <summary>
    ''' The holders of the sale a slip pays are counted once each however many of its installments the slip holds, and
    ''' only the main holders (type 0), not the others.
    ''' </summary>
    <Fact>
    Public Sub QuantidadeDeTitularesDoBoleto()
        ' Slip 15050 pays installments 1 and 2 of sale 15050, and slip 15051 pays installment 1 of
        ' sale 15051, all at bank 15050.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES " &
            "(15050, 15050, 1, 'P', 1, 15000, 'B1505', 15050), (15050, 15050, 2, 'P', 1, 15000, 'B1505', 15050), (15051, 15050, 1, 'P', 1, 15000, 'B1505', 15051)")
        ' Sale 15050 has holders 15050 and 15051 of type 0 and 15052 of type 1. Sale 15051 has
        ' holder 15050 of type 0.
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES " &
            "(15000, 'B1505', 15050, 15050, 0), (15000, 'B1505', 15050, 15051, 0), (15000, 'B1505', 15050, 15052, 1), (15000, 'B1505', 15051, 15050, 0)")

        ' Bank and slip number are sent as JSON strings, and the answer is the bare count.
        Dim titulares = Function(seuNumero As Integer) CInt(api.Postar("BoletoServices/ObterQtdTitular", "{""cod_banco"":""15050"",""seu_numero"":""" & seuNumero & """}"))
        ' Trace: the two installment rows of the one sale do not double its holders, and 15052
        ' (type 1) is left out, giving 2.
        Assert.Equal(2, titulares(15050))
        ' Sale 15051 has one type 0 holder, giving 1.
        Assert.Equal(1, titulares(15051))
    End Sub

    ''' <summary>
    ''' The day's purge of slips (run by the slip routes once a day): where the company bills no installment already at
    ''' the bank, a proposal installment given a new slip today (65001, confirmed by the login) loses its older slip (65002).
    ''' </summary>
    <Fact>
    Public Sub ExpurgoExcluiOBoletoAntigoDaParcelaDaPropostaComBoletoNovo()
        ' Deleting the date of the last purge lets the next slip route run the purge again today.
        ' Left in place, a purge already run earlier the same day would skip this one.
        api.Executar("DELETE FROM ConfigGerais WHERE Configuracao_cfg = 'DataExcluiuBoletosExpirados'")
        ' WnaoCobParcEmBanco "Sim" for company 32762 is the setting under which this purge acts.
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (32762, 0, 0, 'WnaoCobParcEmBanco', 'Sim')")
        api.Executar("INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven) VALUES (65000, 32762, 'H6500')")
        api.Executar("INSERT INTO PropostaParcela (NumProp_ppar, Tipo_pPar, NumParc_ppar, NumParcGer_ppar) VALUES (65000, 'P', 1, 1)")
        ' 65001 is generated today and 65002 in 2020. Both have origin 1 and both point at the
        ' same proposal installment.
        For Each boleto In {(65001, Date.Today.ToString("yyyy-MM-dd")), (65002, "2020-01-02")}
            api.Executar($"INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, DataGera_Bol, OrigemBoleto_bol) VALUES ({boleto.Item1}, 32763, '{boleto.Item2}', 1)")
            api.Executar($"INSERT INTO PropostaRecebAuto (NumProp_rea, TipoPpar_rea, NumParcPpar_rea, NumParcGerPpar_rea, SeuNum_rea, Banco_rea, Status_rea) VALUES (65000, 'P', 1, 1, {boleto.Item1}, 32763, 0)")
        Next
        ' The confirmed copy, made by the login TESTES, marks 65001 as the installment's slip.
        ' 65002 has no confirmed copy.
        api.Executar("INSERT INTO PropostaRecebAutoConfirmado (NumProp_rea, TipoPpar_rea, NumParcPpar_rea, NumParcGerPpar_rea, SeuNum_rea, Banco_rea, Status_rea, UsrCad_rea, OcorrenciaExclusao_rea) VALUES (65000, 'P', 1, 1, 65001, 32763, 0, 'TESTES', 0)")

        ' ObterLinhaDigitavel is called only to set off the day's purge, and its line is not
        ' checked here.
        api.Postar("BoletoServices/ObterLinhaDigitavel", "{""codigode_barras"":""00193373700000001000500940144816060680935031""}")
        ' The older slip's link to the proposal installment is gone.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PropostaRecebAuto WHERE SeuNum_rea = 65002 AND Banco_rea = 32763")))
    End Sub

    ''' <summary>
    ''' The day's purge of slips: a proposal slip due past the account's days of expiry (65011) is excluded, and the newer
    ''' slip of the same installment (65012) stays.
    ''' </summary>
    <Fact>
    Public Sub ExpurgoExcluiSoOBoletoExpiradoDaParcelaDaProposta()
        ' Deleted so the day's purge runs on the next slip route, as in the test above.
        api.Executar("DELETE FROM ConfigGerais WHERE Configuracao_cfg = 'DataExcluiuBoletosExpirados'")
        ' The setting gives 30 for excluding expired proposal slips of company 32762.
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (32762, 0, 0, 'WExcluiBoletoPropostaExpirado', '30')")
        ' Account C6501 of bank 32764 has 30 days of expiry, which both slips inherit through
        ' ContaBanco_bol.
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, DiasExpiracaoBoleto_banco) VALUES (32764, 'C6501', 32762, 30)")
        api.Executar("INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven) VALUES (65010, 32762, 'H6501')")
        api.Executar("INSERT INTO PropostaParcela (NumProp_ppar, Tipo_pPar, NumParc_ppar, NumParcGer_ppar) VALUES (65010, 'P', 1, 1)")
        ' 65011 was due 2020-01-10, far more than 30 days ago. 65012 is due 2099-01-10.
        For Each boleto In {(65011, "2020-01-10"), (65012, "2099-01-10")}
            api.Executar($"INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, Empresa_bol, ContaBanco_bol, DataGera_Bol, DataVenc_bol, OrigemBoleto_bol) VALUES ({boleto.Item1}, 32764, 32762, 'C6501', '2020-01-02', '{boleto.Item2}', 1)")
            api.Executar($"INSERT INTO PropostaRecebAuto (NumProp_rea, TipoPpar_rea, NumParcPpar_rea, NumParcGerPpar_rea, SeuNum_rea, Banco_rea, Status_rea) VALUES (65010, 'P', 1, 1, {boleto.Item1}, 32764, 0)")
        Next

        api.Postar("BoletoServices/ObterLinhaDigitavel", "{""codigode_barras"":""00193373700000001000500940144816060680935031""}")
        ' GROUP_CONCAT joins the proposal's remaining slip numbers with status 0. Only 65012 is
        ' left, so the text is "65012".
        Assert.Equal("65012", $"{api.Executar("SELECT GROUP_CONCAT(SeuNum_rea) FROM PropostaRecebAuto WHERE NumProp_rea = 65010 AND Status_rea = 0")}")
    End Sub

    ''' <summary>A bar code's digitable line: its fields in the line's order, each of the first three with its modulo 10 digit.</summary>
    <Fact>
    Public Sub LinhaDigitavelDoCodigoDeBarras()
        ' Trace over the 44-digit bar code: bank 001, currency 9, check digit 3, due factor 3737,
        ' value 0000000100, free field 0500940144816060680935031. Field 1 is 0019 plus free-field
        ' digits 1-5 (05009) and check digit 5. Field 2 is digits 6-15 (4014481606) with 9, and
        ' field 3 is digits 16-25 (0680935031) with 4. The bar code's check digit 3 follows, then
        ' the factor and value.
        Assert.Equal("""00190.50095 40144.816069 06809.350314 3 37370000000100""",
            api.Postar("BoletoServices/ObterLinhaDigitavel", "{""codigode_barras"":""00193373700000001000500940144816060680935031""}"))
    End Sub

    ''' <summary>
    ''' A client's slips (21040 due ahead, 21041 overdue): by person, in due date order with bank and sent flag; by sale,
    ''' without the overdue one when so asked; for the phone, a page of the person's slips in due date order.
    ''' </summary>
    <Fact>
    Public Sub BoletosDoClientePorPessoaPorVendaEPorPagina()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (21040, 'Boletos 21040')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (21040, 'BC21', 'Obra 21040')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (21040, 'Banco 21040')")
        ' Client 21040 is a main holder (type 0) of sale 21040. That is the link by which the
        ' by-person query reaches the sale's slips.
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (21040, 'BC21', 21040, 21040, 0)")
        ' Each tuple is slip number, due date, and a number used as both remittance and
        ' installment. 21040 is due in 2099, and 21041 has been overdue since 2020.
        For Each boleto In {(21040, "2099-01-10", 1), (21041, "2020-01-10", 2)}
            api.Executar("INSERT INTO Boleto (SeuNum_Bol, DataVenc_bol, NumArq_Bol, Banco_Bol, DataEmis_Bol, DataGera_Bol, ValDoc_Bol, LocalPgto_Bol, AgCodCed_Bol, NossoNum_Bol, Instrucao_Bol, Carteira_Bol, CampoLivre_Bol, LinhaDigitavel_Bol, OrigemBoleto_bol) " &
                         $"VALUES ({boleto.Item1}, '{boleto.Item2}', {boleto.Item3}, 21040, '2019-12-01', '2019-12-01', 100, 'Banco', '1/2', 'N{boleto.Item1}', '', '17', '', '', 0)")
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({boleto.Item1}, 21040, {boleto.Item3}, 'P', 1, 21040, 'BC21', 21040)")
        Next

        ' naoMostraBoletoVencido false keeps the overdue slip in the list.
        Dim porPessoa = JArray.Parse(api.Postar("BoletoServices/ConsultarBoletosDoCliente", "{""codPessoa"":21040,""naoMostraBoletoVencido"":false,""usuario"":""TESTES"",""tipo_usuario"":1}"))
        ' Trace: due date order puts 21041 (2020) before 21040 (2099). Each row shows nosso
        ' número, bank name and the sent flag "0-Não".
        Assert.Equal({"21041 N21041 Banco 21040 0-Não", "21040 N21040 Banco 21040 0-Não"}, porPessoa.Select(Function(b) $"{b("seuNumero")} {b("nossoNumero")} {b("nomeBanco")} {b("boletoEnviado")}"))
        ' By sale, with overdue slips left out, only 21040 remains.
        Dim porVenda = Linhas(api.Postar("BoletoServices/ConsultarBoletosReimpressao", "{""empresa"":21040,""obra"":""BC21"",""num_venda"":21040,""naomostraboleto_vencido"":true}"))
        Assert.Equal({"21040"}, porVenda.Select(Function(b) CStr(b("SeuNum_Bol"))))
        ' Phone paging: the where clause " Row > 1" with limit 1 asks for the second row in due
        ' date order.
        Dim pagina = Linhas(api.Postar("BoletoServices/ConsultarBoletosDoClienteMob", "{""cod_pessoa"":21040,""naomostraboleto_vencido"":false,""usuario"":""TESTES"",""limit"":1,""where_clausule"":"" Row > 1""}"))
        ' Row 1 is 21041 and row 2 is 21040, so the page holds 21040.
        Assert.Equal({"21040"}, pagina.Select(Function(b) CStr(b("SeuNum_Bol"))))
    End Sub

    ''' <summary>
    ''' A client's slips are the client's own, as asked: another client's slip with no nosso número is not among them, nor
    ''' the client's overdue slip when the overdue ones are left out.
    ''' </summary>
    <Fact>
    Public Sub BoletosDoClienteSaoSoOsSeus()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32752, 'Empresa 32752' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32752)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32752, 'H4590', 'Obra H4590')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (32752, 'Banco 32752')")
        ' Client 45900 holds sale 45900 and client 45901 holds sale 45901, both as type 0.
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (32752, 'H4590', 45900, 45900, 0), (32752, 'H4590', 45901, 45901, 0)")
        ' Each tuple is slip, sale, due date and nosso número. 45900 is the client's and due
        ' ahead, and 45901 is the client's and overdue. 45902 belongs to the other client's sale
        ' and has an empty nosso número.
        For Each boleto In {(45900, 45900, "2099-01-10", "N45900"), (45901, 45900, "2020-01-10", "N45901"), (45902, 45901, "2099-01-10", "")}
            api.Executar("INSERT INTO Boleto (SeuNum_Bol, DataVenc_bol, NumArq_Bol, Banco_Bol, DataEmis_Bol, DataGera_Bol, ValDoc_Bol, LocalPgto_Bol, AgCodCed_Bol, NossoNum_Bol, Instrucao_Bol, Carteira_Bol, CampoLivre_Bol, LinhaDigitavel_Bol, OrigemBoleto_bol) " &
                         $"VALUES ({boleto.Item1}, '{boleto.Item3}', 1, 32752, '2019-12-01', '2019-12-01', 100, 'Banco', '1/2', '{boleto.Item4}', '', '17', '', '', 0)")
            ' The slip number also serves as the installment number, which keeps each RecebAuto
            ' row distinct.
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({boleto.Item1}, 32752, {boleto.Item1}, 'P', 1, 32752, 'H4590', {boleto.Item2})")
        Next

        Dim boletos = JArray.Parse(api.Postar("BoletoServices/ConsultarBoletosDoCliente", "{""codPessoa"":45900,""naoMostraBoletoVencido"":true,""usuario"":""TESTES"",""tipo_usuario"":1}"))
        ' 45901 drops out as overdue and 45902 as another client's slip, leaving 45900.
        Assert.Equal({"45900"}, boletos.Select(Function(b) CStr(b("seuNumero"))))
    End Sub

    ''' <summary>
    ''' Unwraps a tabular answer: an array whose first element is an object with its rows under its
    ''' first property. Returns those rows without the first one.
    ''' </summary>
    Private Shared Function Linhas(texto As String) As IEnumerable(Of JToken)
        ' Properties().First() takes the first property's row list, and Skip(1) drops its first
        ' entry.
        Return CType(JArray.Parse(texto)(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' A slip's status read from its confirmed copy: the status and the reason of its removal, each with its text.
    ''' </summary>
    <Fact>
    Public Sub StatusDoBoletoConfirmadoComAOcorrencia()
        api.Executar("INSERT INTO BoletoConfirmado (SeuNum_Bol, Banco_Bol, DataGera_Bol) VALUES (21030, 21030, '2024-01-05')")
        ' Taking Num_Bol from the confirmed slip just inserted ties this confirmed installment to
        ' that copy. Status 1 and removal occurrence 10 are the codes whose texts are checked.
        api.Executar("INSERT INTO RecebAutoConfirmado (SeuNum_Rea, Banco_Rea, NumBol_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea, Status_Rea, OcorrenciaExclusao_Rea) " &
                     "SELECT 21030, 21030, Num_Bol, 1, 'P', 1, 21030, 'BS21', 21030, 1, 10 FROM BoletoConfirmado WHERE SeuNum_Bol = 21030 AND Banco_Bol = 21030")

        Dim status = JObject.Parse(api.Postar("BoletoServices/ConsultarStatusBoleto", "{""codigoBanco"":21030,""seuNumero"":21030}"))
        ' Status 1 reads "Excluída" and occurrence 10 reads "Boleto expirado".
        Assert.Equal("1 Excluída 10 Boleto expirado", $"{status("status")} {status("descricaoStatus")} {status("ocorrencia")} {status("descricaoOcorrencia")}")
    End Sub

    ''' <summary>
    ''' A proposal slip's status read from its confirmed copy: a slip sent to the bank (occurrence 0) gets the same text
    ''' as a sale's slip.
    ''' </summary>
    <Fact>
    Public Sub StatusDoBoletoConfirmadoDeProposta()
        api.Executar("INSERT INTO BoletoConfirmado (SeuNum_Bol, Banco_Bol, DataGera_Bol) VALUES (25320, 25320, '2024-01-05')")
        ' Only a proposal link exists, with no sale link, so the status has to be read from
        ' PropostaRecebAutoConfirmado.
        api.Executar("INSERT INTO PropostaRecebAutoConfirmado (SeuNum_rea, Banco_rea, NumBol_rea, NumProp_rea, NumParcPpar_rea, TipoPpar_rea, NumParcGerPpar_rea, Status_rea, OcorrenciaExclusao_rea) " &
                     "SELECT 25320, 25320, Num_Bol, 25320, 1, 'P', 1, 0, 0 FROM BoletoConfirmado WHERE SeuNum_Bol = 25320 AND Banco_Bol = 25320")

        Dim status = JObject.Parse(api.Postar("BoletoServices/ConsultarStatusBoleto", "{""codigoBanco"":25320,""seuNumero"":25320}"))
        ' Status 0 reads "Normal" and occurrence 0 reads "Emitido para banco".
        Assert.Equal("0 Normal 0 Emitido para banco", $"{status("status")} {status("descricaoStatus")} {status("ocorrencia")} {status("descricaoOcorrencia")}")
    End Sub

    ''' <summary>
    ''' A bar code made from bank, due date, value and free field, its due factor counted again from 1000 after 2025-02-22
    ''' and its bank always three digits (1 as 001); a slip already kept answers its kept bar code, and one not found is
    ''' answered as such.
    ''' </summary>
    <Fact>
    Public Sub CodigoDeBarrasMontadoOuGuardado()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (21031, 'Barras 21031')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (21031, 'Barras 21031')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (21031, 'Banco 21031')")
        ' Slip 21031 already has the stored bar code "21031", which the route returns instead of
        ' building one.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataEmis_Bol, DataGera_Bol, DataVenc_bol, BoletoBase64_bol, CodigoDeBarras_Bol) VALUES (21031, 21031, 21031, 21031, '2024-01-05', '2024-01-05', '2024-02-10', 'JVBERi0=', '21031')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (21031, 21031, 1, 'P', 1, 21031, 'BB21', 21031)")
        ' Each call sends the same due date 2025-03-01, value 150.25 and free field. Only bank and
        ' slip number vary.
        Dim barras = Function(banco As String, seuNumero As String) api.Postar("BoletoServices/ObterCodigoDeBarras",
            "{""cod_banco"":""" & banco & """,""seu_numero"":""" & seuNumero & """,""data_venc"":""2025-03-01"",""valor_nominal"":150.25,""campo_livre"":""0500940144816060680935031""}")

        ' Trace with no slip number: bank 001, currency 9, check digit 9, then factor 1007 (1000
        ' on 2025-02-22 plus 7 days to 2025-03-01). Value 0000015025 is 150.25 in cents, and the
        ' 25-digit free field ends the code.
        Assert.Equal("""00199100700000150250500940144816060680935031""", barras("001", ""))
        ' Bank "1" is padded on the left to "001", so the code is identical.
        Assert.Equal("""00199100700000150250500940144816060680935031""", barras("1", ""))
        ' A known slip: its stored bar code comes back as it is.
        Assert.Equal("""21031""", barras("21031", "21031"))
        ' Slip 21039 does not exist at bank 21031, so the answer is a not-found message.
        Assert.Contains("não foi localizado", barras("21031", "21039"))
    End Sub

    ''' <summary>The payer's name takes " E Outro(s) " when the slip has more than one holder and the setting asks for it.</summary>
    <Fact>
    Public Sub NomeDoSacadoComOutrosTitulares()
        ' The number of holders is passed in with the name, not looked up.
        Dim nome = Function(titulares As Integer) api.Postar("BoletoServices/ObterNomeSacado", "{""nome_sacado"":""Ana 21032"",""qtd_titular"":" & titulares & "}")
        ' "Sim" under ConfGeral turns on the " E Outro(s) " suffix.
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'wboletonomesacadoeoutros', 'Sim')")
        ' The Finally removes the setting even when an assertion fails, so later tests on the
        ' shared database run with it off.
        Try
            ' Two holders: the suffix is added, trailing space included.
            Assert.Equal("""Ana 21032 E Outro(s) """, nome(2))
            ' One holder: the name is unchanged even with the setting on.
            Assert.Equal("""Ana 21032""", nome(1))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'wboletonomesacadoeoutros'")
        End Try
        ' With the setting removed, two holders no longer add the suffix.
        Assert.Equal("""Ana 21032""", nome(2))
    End Sub

    ''' <summary>
    ''' A booklet is refused when a slip lacks the free field its bar code is built from, and when no slip has the keys
    ''' given: each answer says why.
    ''' </summary>
    <Fact>
    Public Sub CarneRecusadoSemCampoLivreOuSemBoleto()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (28600, 'Carne 28600', '28600000000100', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (28600, 'Ivo', 0, '28600000001')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (28600, 'Banco 28600')")
        ' CampoLivre_Bol is empty, which is why the booklet is refused.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) " &
                     "VALUES (28600, 28600, 28600, 28600, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, 0, 0, 0, 0, 0, '', '14/028600', '')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (28600, 28600, 28600, 'OB286', 1)")
        ' Posts through the raw client rather than Postar so the 400 status can be checked before
        ' the body is read.
        Dim carne = Function(seuNumero As Integer)
                        Dim resposta = api.Cliente.PostAsync("api/v1/BoletoServices/GerarPDFCarne", New StringContent("{""filtroChavesBoleto"": [{""banco"": 28600, ""seuNumero"": " & seuNumero &
                            "}], ""CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false}", Text.Encoding.UTF8, "application/json")).Result
                        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                        Return resposta.Content.ReadAsStringAsync().Result
                    End Function

        ' Slip 28600 exists but has no free field.
        Assert.Contains("Eles não possuem os campos Nosso Nº Banco ou Campo livre", carne(28600))
        ' No slip 28699 exists at bank 28600.
        Assert.Contains("Nenhum boleto encontrado com os dados informados.", carne(28699))
    End Sub

    ''' <summary>A slip's data by bank and number: its own columns with its payer's, company's and sale's, and no other slip's.</summary>
    <Fact>
    Public Sub DadosDoBoletoComPagadorEmpresaEVenda()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (30600, 'Emp 30600')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (30600, 'Ana 30600')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (30600, 'Banco 30600')")
        ' Two slips at the same bank for the same payer. 30601 differs in due date and has value
        ' 9, and must not come back.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataEmis_Bol, DataGera_Bol, DataVenc_bol, ValDoc_Bol, NossoNum_Bol) VALUES " &
                     "(30600, 30600, 30600, 30600, '2024-01-05', '2024-01-05', '2024-02-10', 150.25, '14/030600'), (30601, 30600, 30600, 30600, '2024-01-05', '2024-01-05', '2024-03-10', 9, '14/030601')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (30600, 30600, 30600, 'B3060', 30600), (30601, 30600, 30600, 'B3060', 30600)")

        ' Only slip 30600 is asked for.
        Dim boleto = Linhas(api.Postar("BoletoServices/ConsultarDadosDoBoleto", "{""cod_banco"":""30600"",""seu_numero"":""30600""}"))

        ' ValDoc_Bol is formatted with the invariant culture so that 150.25 keeps its point on any
        ' machine. The single row joins the payer's name, the company's description and the sale
        ' link's works and sale.
        Assert.Equal({"14/030600 150.25 Ana 30600 Emp 30600 B3060 30600"}, boleto.Select(Function(b) $"{b("NossoNum_Bol")} {CDbl(b("ValDoc_Bol")).ToString(Globalization.CultureInfo.InvariantCulture)} {b("Nome_pes")} {b("Desc_emp")} {b("ObraPrc_Rea")} {b("NumVendPrc_Rea")}"))
    End Sub

    ''' <summary>
    ''' A booklet mixing a digital intermediary's slip with standard ones is refused as a whole; a hybrid slip whose Pix QR code
    ''' is not there yet is left out first, so with the intermediary's slip so left out the standard one's booklet is made.
    ''' </summary>
    <Fact>
    Public Sub CarneRecusadoComIntermediarioDigitalEntreBoletosPadrao()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (31000, 'Carne 31000', '31000000000100', 1)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (31000, 'Rui', 0, '31000000001')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (31000, 'Banco 31000')")
        ' 31000 has no intermediary (Ididc_bol NULL), while 31001 has Ididc_bol 31001, the digital
        ' intermediary's slip.
        For Each boleto In {(31000, "NULL"), (31001, "31001")}
            api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, Ididc_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, ValCobrado_bol, ValDesconto_bol, ValDeducao_Bol, " &
                         $"ValMoraMulta_Bol, ValAcrescimo_Bol, CampoLivre_Bol, NossoNum_Bol, InstrucaoImp_Bol) VALUES ({boleto.Item1}, 31000, 31000, 31000, {boleto.Item2}, '2024-01-05', '2024-01-05', " &
                         $"'2024-02-10', 100.5, 0, 0, 0, 0, 0, '1234567890123456789012345', '14/{boleto.Item1}', '')")
            api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({boleto.Item1}, 31000, 31000, 'B3100', 1)")
        Next
        ' Both slips are asked for in one booklet, three slips to an upright page.
        Dim carne = Function() api.Cliente.PostAsync("api/v1/BoletoServices/GerarPDFCarne", New StringContent("{""filtroChavesBoleto"": [{""banco"": 31000, ""seuNumero"": 31000}, {""banco"": 31000, " &
                        """seuNumero"": 31001}], ""CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false}", Text.Encoding.UTF8, "application/json")).Result

        ' A standard slip and an intermediary slip together: refused with 400.
        Dim misto = carne()
        Assert.Equal(Net.HttpStatusCode.BadRequest, misto.StatusCode)
        Assert.Contains("alguns boletos informados são intermediário digital e outros não", misto.Content.ReadAsStringAsync().Result)
        ' A hybrid row for 31001 with a null Pix copy-and-paste code makes it a hybrid slip whose
        ' QR code is not there yet, so it is left out before the mix is checked.
        api.Executar("INSERT INTO BoletoHibrido (Banco_bhc, SeuNum_bhc, PixCopiaCola_bhc) VALUES (31000, 31001, NULL)")
        ' Only 31000, a standard slip, remains, so the booklet is drawn.
        Dim pdf = Convert.FromBase64String(CStr(JArray.Parse(carne().Content.ReadAsStringAsync().Result)(0)("carne")))
        ' Decodes just the first four bytes to compare them with "%PDF".
        Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(pdf, 0, 4))
    End Sub

    ''' <summary>
    ''' A booklet of a digital intermediary's slips is the intermediary's own: their unique ids go to it under the billing
    ''' standard's credential, and the PDF it links to, of those slips, comes back.
    ''' </summary>
    <Fact>
    Public Sub CarneDeIntermediarioDigitalVemDoIntermediario()
        ' Starts a local process that answers as the intermediary's service on the fixture's port
        ' for the route to call. It is killed in Finally.
        Dim intermediario = ApiFixture.IniciarStandIn("PJBank", "PJBankStandIn.exe", api.PortaPJBank)
        Try
            api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, TipoInsc_emp) VALUES (32100, 'Carne 32100', '32100000000100', 1)")
            api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes, Cpf_pes) VALUES (32100, 'Eva', 0, '32100000001')")
            api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (32100, 'Banco 32100')")
            ' Company 32100's intermediary account number 7, for intermediary 1.
            api.Executar("INSERT INTO IntermediarioDigitalCob (Empresa_pcb, Num_pcb, NumIntermediario_idc) VALUES (32100, 7, 1)")
            ' The "chave" and "credencial" entries (the second one just below) are keyed to that
            ' account's Id_idc.
            api.Executar("INSERT INTO IntermediarioDigitalCobCredenciamento (Id_idc, Chave_idcc, Valor_idcc) SELECT Id_idc, 'chave', 'k32100' FROM IntermediarioDigitalCob WHERE Empresa_pcb = 32100")
            api.Executar("INSERT INTO IntermediarioDigitalCobCredenciamento (Id_idc, Chave_idcc, Valor_idcc) SELECT Id_idc, 'credencial', 'c32100' FROM IntermediarioDigitalCob WHERE Empresa_pcb = 32100")
            For Each boleto In {32100, 32101}
                ' Both slips use intermediary 1 and account 7. IdUnicoCancelamento_bol is the slip
                ' number + 900000, giving 932100 and 932101, the unique ids the intermediary
                ' receives.
                api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, Ididc_bol, NumPcb_bol, IdUnicoCancelamento_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, NossoNum_Bol) " &
                             $"VALUES ({boleto}, 32100, 32100, 32100, 1, 7, {boleto + 900000}, '2024-01-05', '2024-01-05', '2024-02-10', 100.5, '14/{boleto}')")
                api.Executar($"INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES ({boleto}, 32100, 32100, 'B3210', 1)")
            Next

            Dim texto = api.Postar("BoletoServices/GerarPDFCarne", "{""filtroChavesBoleto"": [{""banco"": 32100, ""seuNumero"": 32100}, {""banco"": 32100, ""seuNumero"": 32101}], " &
                                   """CarneTresBoletosPaginaNaVertical"": true, ""CarneDoisBoletosPaginaNaHorizontal"": false}")

            ' ASCII decoding is enough here because the captions checked are plain ASCII.
            Dim pdf = Text.Encoding.ASCII.GetString(Convert.FromBase64String(CStr(JArray.Parse(texto)(0)("carne"))))
            Assert.StartsWith("%PDF", pdf)
            ' The PDF names credential c32100, the "credencial" value seeded above.
            Assert.Contains("(Carne - credencial c32100)", pdf)
            ' Each slip's unique id appears in the returned PDF as its own order.
            Assert.Contains("(Boleto do pedido 932100)", pdf)
            Assert.Contains("(Boleto do pedido 932101)", pdf)
        Finally
            ' Killed in Finally so the process does not outlive the test even when an assertion
            ' fails.
            intermediario.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' A proposal's slip message takes the due date of the one installment the slip pays: two installments of the
    ''' proposal share the number and type and differ only in the general number, and only the slip's own (general
    ''' number 2) is printed.
    ''' </summary>
    <Fact>
    Public Sub MensagemDoBoletoDePropostaTrazSoAParcelaDoSeuNumeroGeral()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (18600, 'Emp 18600')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (18600, 'H1860', 'Obra H1860')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (18600, 'Lia')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (18600, 'Banco 18600')")
        api.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('186', 'Parcela')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (18600, 18600, 18600, 18600)")
        api.Executar("INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven) VALUES (18600, 18600, 'H1860')")
        ' General number 1 is due 2024-01-10.
        api.Executar("INSERT INTO PropostaParcela (NumProp_ppar, NumParc_ppar, Tipo_pPar, NumParcGer_ppar, Data_ppar, TotParc_ppar) VALUES (18600, 1, '186', 1, '2024-01-10', 2)")
        ' General number 2 has the same number 1 and type 186 but is due 2024-05-10.
        api.Executar("INSERT INTO PropostaParcela (NumProp_ppar, NumParc_ppar, Tipo_pPar, NumParcGer_ppar, Data_ppar, TotParc_ppar) VALUES (18600, 1, '186', 2, '2024-05-10', 2)")
        ' The slip pays general number 2 only.
        api.Executar("INSERT INTO PropostaRecebAuto (NumProp_rea, TipoPpar_rea, NumParcPpar_rea, NumParcGerPpar_rea, SeuNum_rea, Banco_rea, Status_rea, ValorPar_rea) VALUES (18600, '186', 1, 2, 18600, 18600, 0, 100)")

        ' Trace: matching on number and type alone would find both rows. The general number picks
        ' the May one, so the answer is 10/05/2024.
        Assert.Equal("""VENCE EM 10/05/2024""", api.Postar("BoletoServices/ObterMensagemDoBoleto",
            "{""seu_numero"":18600,""cod_banco"":18600,""cod_empresa"":18600,""carteira"":""17"",""instrucao"":""Vence em [Data de Vencimento]""}"))
    End Sub

    ''' <summary>A slip's due date moved by the application server: the slip comes back, and is stored, with the new date.</summary>
    <Fact>
    Public Sub DataDeVencimentoDoBoletoAlteradaPeloServidorDeAplicacao()
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol, DataGera_bol, DataEmis_Bol, DataVenc_bol, ValDoc_Bol, NossoNum_Bol) " &
                     "VALUES (32010, 32010, 32010, 32010, '2024-01-05', '2024-01-05', '2024-02-10', 250.75, '14/032010')")

        ' The call is made inside the fixture's ComServidorDeAplicacao wrapper, which returns the
        ' route's answer text.
        Dim texto = api.ComServidorDeAplicacao(Function() api.Postar("BoletoServices/AlterarDataVencimento", "{""seuNumero"":32010,""codBanco"":32010,""codEmpresa"":32010,""novaDataVenc"":""2024-03-15""}"))

        ' The answer carries the new due date.
        Assert.Equal(New Date(2024, 3, 15), JObject.Parse(texto).Value(Of Date)("dataVencimento"))
        ' The row holds the new date too, so the change was stored and not only echoed back.
        Assert.Equal(New Date(2024, 3, 15), CDate(api.Executar("SELECT DataVenc_bol FROM Boleto WHERE SeuNum_Bol = 32010 AND Banco_Bol = 32010")))
    End Sub
End Class
