Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RecebiveisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An instalment's preferred means of receipt is changed to the active one asked for, and the former one is told back.</summary>
    <Fact>
    Public Sub MeioPreferencialDaParcelaEAlterado()
        api.Executar("INSERT INTO MeiosDeRecebimento (Descricao_Mdr, AtInat_Mdr) VALUES ('Deposito 8170', 0), ('Cartao 8170', 0)")
        Dim meio = Function(descricao As String) CInt(api.Executar($"SELECT Num_Mdr FROM MeiosDeRecebimento WHERE Descricao_Mdr = '{descricao}'"))
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Valor_Prc, NumMdrPreferencial_prc) " &
            $"VALUES (8170, 'R8170', 8170, 1, 'P', 1, 500, {meio("Deposito 8170")})")

        Dim resposta = JObject.Parse(api.Postar("Recebiveis/AlterarMeioPreferencialDeRecebimentoDaParcela", "{""Empresa"":8170,""Obra"":""R8170"",""Venda"":8170," &
            """NumeroParcela"":1,""TipoParcela"":""P"",""NumeroParcelaGeral"":1,""MeioPreferencialRecebimento"":" & meio("Cartao 8170") & "}"))

        Assert.Equal("Deposito 8170 -> Cartao 8170", CStr(resposta("DescricaoMeioPreferencialRecebidoAnterior")) & " -> " & CStr(resposta("DescricaoMeioPreferencialRecebidoAtual")))
        Assert.Equal(meio("Cartao 8170"), CInt(api.Executar("SELECT NumMdrPreferencial_prc FROM ContasReceber WHERE Empresa_prc = 8170 AND Obra_Prc = 'R8170' AND NumVend_prc = 8170")))
    End Sub

    ''' <summary>The preferred means of receipt offered are the active ones, by number and description.</summary>
    <Fact>
    Public Sub MeiosPreferenciaisSaoOsAtivos()
        api.Executar("INSERT INTO MeiosDeRecebimento (Descricao_Mdr, AtInat_Mdr) VALUES ('Pix 10050', 0), ('Cheque 10050', 1)")

        Dim resposta = api.Cliente.GetAsync("api/v1/Recebiveis/ConsultarMeiosPreferenciaisRecebimento").Result
        Dim meios = JArray.Parse(resposta.Content.ReadAsStringAsync().Result).Select(Function(m) $"{m("Codigo")} {m("Descricao")}").ToList()
        Assert.Contains($"{api.Executar("SELECT Num_Mdr FROM MeiosDeRecebimento WHERE Descricao_Mdr = 'Pix 10050'")} Pix 10050", meios)
        Assert.DoesNotContain(meios, Function(m) m.EndsWith("Cheque 10050"))
    End Sub

    ''' <summary>
    ''' A client's open sales by CPF with their items, instalments by due date, each with its open slips (under their own
    ''' number, also one past the Integer range, as SeuNum_Bol is a BIGINT; a settled one, Status_Rea not 0, left out; one with
    ''' a Pix part told as such, and one of two instalments as grouped) and its active Pix charge (one of another status left
    ''' out); a sale where the client is not the titular comes only when asked for, QtdeParcelas caps each sale's instalments, and
    ''' an end date given without a start date keeps its bound.
    ''' A cancelled sale (19402) and one with nothing to receive (19403) are not open.
    ''' </summary>
    <Fact>
    Public Sub ParcelasECobrancasDasVendasDoCliente()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes) VALUES (19400, 'Cliente 19400', '19400194001')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, Status_Ven) VALUES (19400, 'RC19', 19400, 19400, 0), (19400, 'RC19', 19401, 19400, 0), (19400, 'RC19', 19402, 19400, 1), (19400, 'RC19', 19403, 19400, 0)")
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_cven) VALUES (19400, 'RC19', 19400, 19400, 0), (19400, 'RC19', 19401, 19400, 1), (19400, 'RC19', 19402, 19400, 0), (19400, 'RC19', 19403, 19400, 0)")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (19400, 'Apartamento 19400')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Identificador_unid) VALUES (19400, 19400, 1, 'RC19', 'AP-19400')")
        api.Executar("INSERT INTO ItensVenda (Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv) VALUES (19400, 'RC19', 19400, 19400, 1)")
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Valor_Prc, Data_Prc) VALUES " &
            "(19400, 'RC19', 19400, 2, 'P', 2, 600, '2031-03-10'), (19400, 'RC19', 19400, 1, 'P', 1, 500, '2031-02-10'), (19400, 'RC19', 19401, 1, 'P', 1, 700, '2031-02-15'), (19400, 'RC19', 19402, 1, 'P', 1, 800, '2031-02-20')")
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, DataVenc_bol, ValDoc_Bol) VALUES (19400, 19400, '2031-02-10', 500), (3000052310, 32753, '2031-03-10', 600), " &
            "(31010, 31010, '2031-02-10', 1100), (31011, 31010, '2031-02-10', 500)")
        api.Executar("INSERT INTO BoletoHibrido (Banco_bhc, SeuNum_bhc, PixCopiaCola_bhc) VALUES (31010, 31010, 'pix')")
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, Status_Rea) VALUES " &
            "(19400, 19400, 1, 'P', 1, 19400, 'RC19', 19400, 0), (3000052310, 32753, 2, 'P', 2, 19400, 'RC19', 19400, 0), " &
            "(31010, 31010, 1, 'P', 1, 19400, 'RC19', 19400, 0), (31010, 31010, 2, 'P', 2, 19400, 'RC19', 19400, 0), (31011, 31010, 1, 'P', 1, 19400, 'RC19', 19400, 1)")
        api.Executar("INSERT INTO PixTransacaoCob (Txid_Ptc, BancoPixEmissor_ptc, StatusPixCob_Ptc, DataVencimento_Ptc, ValorTotalCob_Ptc) VALUES ('TX19400', 19400, 1, '2031-03-10', 600), ('TX31010', 31010, 2, '2031-03-10', 600)")
        api.Executar("INSERT INTO PixTransacaoCobParcelas (Id_Ptc, Obra_Ptcp, NumVend_Ptcp, NumParc_Ptcp, Tipo_Ptcp, NumParcGer_Ptcp, Empresa_Ptcp) SELECT Id_Ptc, 'RC19', 19400, 2, 'P', 2, 19400 FROM PixTransacaoCob WHERE Txid_Ptc IN ('TX19400', 'TX31010')")
        Dim vendas = Function(extra As String) String.Join(" / ", JArray.Parse(api.Postar("Recebiveis/ParcelasECobrancasDoCliente", "{""Cpf"":""19400194001"",""ValorReajustado"":false" & extra & "}")).
            Select(Function(v) $"{v("Venda")} [{String.Join(",", v("ItensVenda").Select(Function(i) $"{i("Identificador")} {i("DescProduto")}"))}] " &
                String.Join(",", v("ParcelasVenda").Select(Function(p) $"{p("NumParcela")}:{p("ValorParcela")}{String.Concat(p("BoletoParcela").Select(Function(b) $" bol {b("SeuNumero")} {b("Bolecode")} {b("Agrupado")}"))}{String.Concat(p("PixParcela").Select(Function(x) $" pix {x("Txid")}"))}"))))

        Assert.Equal("19400 [AP-19400 Apartamento 19400] 1:500 bol 19400 False False bol 31010 True True,2:600 bol 31010 True True bol 3000052310 False False pix TX19400", vendas(""))
        Assert.Equal("19400 [AP-19400 Apartamento 19400] 1:500 bol 19400 False False bol 31010 True True / 19401 [] 1:700", vendas(",""PesquisaPorNaoTitulares"":true,""QtdeParcelas"":1"))
        Assert.Equal("19400 [AP-19400 Apartamento 19400] 1:500 bol 19400 False False bol 31010 True True", vendas(",""DataFimVencimento"":""2031-02-28"""))
    End Sub

    ''' <summary>
    ''' A company's collection pattern by number, with its bank, account, type of collection and Pix key, or all its patterns
    ''' for number 0.
    ''' </summary>
    <Fact>
    Public Sub PadroesDeCobrancaDaEmpresa()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (19500, 'Incorporadora 19500', '19500000000100')")
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (19500, 'Banco 19500')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, Descri_banco, Agencia_banco) VALUES (19500, 'C19500', 19500, 'Conta 19500', '1950')")
        api.Executar("INSERT INTO CobrancaPadrao (Banco_cbp, TipoCobranca_cbp, DescrPadrao_cbp) VALUES (19500, 2, 'Registrada 19500')")
        api.Executar("INSERT INTO ParametroCobranca (Empresa_pcb, Num_pcb, Descr_pcb, NumeroBanco_pcb, ContaBanco_pcb, AtInat_pcb, TipoCobrancaCbc_pcb, CarteiraCbc_pcb) VALUES " &
            "(19500, 19500, 'Padrao 19500', 19500, 'C19500', 0, 2, '17'), (19500, 19501, 'Padrao 19501', 19500, 'C19500', 0, 3, '18')")
        api.Executar("INSERT INTO PixParametroCob (Empresa_Ppc, Num_Ppc, Conta_Ppc, Chave_Ppc) VALUES (19500, 19500, 'C19500', 'pix19500@chave')")
        Dim lista = Function(num As Integer) String.Join("|", JArray.Parse(api.Cliente.GetAsync($"api/v1/Recebiveis/PadraoDeCobranca/19500/{num}").Result.Content.ReadAsStringAsync().Result).
            Select(Function(p) $"{p("NumPadraoCobranca")} {p("DescBanco")} {p("DescConta")} {p("Agencia")} {p("DescTipoCobranca")} {p("UsaPix")}").OrderBy(Function(p) p))
        Assert.Equal("19500 Banco 19500 Conta 19500 1950 Registrada 19500 pix19500@chave", lista(19500))
        Assert.Equal("19500 Banco 19500 Conta 19500 1950 Registrada 19500 pix19500@chave|19501 Banco 19500 Conta 19500 1950  ", lista(0))
    End Sub

    ''' <summary>
    ''' An instalment's preferred means of receipt is not changed to an inactive means, nor for an instalment not in the
    ''' receivables: each is refused with its reason and the instalment keeps its means.
    ''' </summary>
    <Fact>
    Public Sub MeioPreferencialInativoOuParcelaInexistenteSaoRecusados()
        api.Executar("INSERT INTO MeiosDeRecebimento (Descricao_Mdr, AtInat_Mdr) VALUES ('Deposito 28300', 0), ('Cheque 28300', 1)")
        Dim meio = Function(descricao As String) CInt(api.Executar($"SELECT Num_Mdr FROM MeiosDeRecebimento WHERE Descricao_Mdr = '{descricao}'"))
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Valor_Prc, NumMdrPreferencial_prc) " &
            $"VALUES (28300, 'R2830', 1, 1, 'P', 1, 500, {meio("Deposito 28300")})")
        Dim alterar = Function(parcela As Integer, novo As Integer)
                          Dim resposta = api.Cliente.PostAsync("api/v1/Recebiveis/AlterarMeioPreferencialDeRecebimentoDaParcela", New StringContent("{""Empresa"":28300,""Obra"":""R2830"",""Venda"":1," &
                              $"""NumeroParcela"":{parcela},""TipoParcela"":""P"",""NumeroParcelaGeral"":{parcela},""MeioPreferencialRecebimento"":{novo}}}", Text.Encoding.UTF8, "application/json")).Result
                          Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                          Return resposta.Content.ReadAsStringAsync().Result
                      End Function

        Assert.Contains("O meio de preferencial de recebimento informado não está ativo ou não existe.", alterar(1, meio("Cheque 28300")))
        Assert.Contains("Não existe parcela em contas a receber com os parâmetros informados.", alterar(2, meio("Deposito 28300")))
        Assert.Equal(meio("Deposito 28300"), CInt(api.Executar("SELECT NumMdrPreferencial_prc FROM ContasReceber WHERE Empresa_prc = 28300")))
    End Sub
End Class
