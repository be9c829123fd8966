' Jobs on a sale's clients, on the stand-in: the titulars of the client's statement (043 ExtratoDoCliente, 004's GerVenda).
<Collection("Banco")>
Public Class VendasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub ClientesDoExtratoVemDaVendaOuDaVendaQuitada()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Cpf_pes, Nome_pes, Tipo_pes) VALUES (81, '12345678901', 'Ana', 0)")
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Cpf_pes, Nome_pes, Tipo_pes) VALUES (82, '12345678000199', 'Obras Beta', 1)")
        ' Sale 1 is still open (VendaClientes); sale 2 was paid off and its clients moved to VendaRecClientes.
        _banco.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (8, 'OB8', 1, 82, 1)")
        _banco.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (8, 'OB8', 1, 81, 0)")
        _banco.Executar("INSERT INTO VendaRecClientes (Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc) VALUES (8, 'OB8', 2, 82, 0)")

        Dim gerenciador As New Talledex.UAU.Comp.GerVenda
        Dim aberta = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerenciador.CarregarClientesComNomeDasVendas("8-OB8/1"))
        Assert.Equal({"Ana", "Obras Beta"}, aberta.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Cliente"))))
        Dim quitada = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerenciador.CarregarClientesComNomeDasVendas("8-OB8/2"))
        Assert.Equal("12345678000199", CStr(quitada.Rows.Cast(Of DataRow)().Single()("CpfCnpjCliente_CVen")))
    End Sub

    <Fact>
    Public Sub CreditoDeCorrecaoDaVendaSomaAsParcelasDosTiposDeDescontoDaGestaoFinanceira()
        ' 018 GerGestaoFinImob: the types configured with Desconto 1 (pre and post financing) count; the
        ' month's credit takes only what was received in that month.
        _banco.Executar("INSERT INTO ConfigGestaoFinImobParcelasPreFin (Empresa_cgpre, Obra_cgpre, TipoPar_cgpre, Desconto_cgpre) VALUES (11, 'GF1', 'CM', 1)")
        _banco.Executar("INSERT INTO ConfigGestaoFinImobParcelasPreFin (Empresa_cgpre, Obra_cgpre, TipoPar_cgpre, Desconto_cgpre) VALUES (11, 'GF1', 'XX', 0)")
        _banco.Executar("INSERT INTO ConfigGestaoFinImobParcelasPosFin (Empresa_cgpos, Obra_cgpos, TipoPar_cgpos, Desconto_cgpos) VALUES (11, 'GF1', 'CP', 1)")
        For Each parcela In {("CM", 100), ("CP", 50), ("XX", 999)}
            _banco.Executar($"INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Valor_Prc) VALUES (11, 'GF1', 1, 1, '{parcela.Item1}', 1, {parcela.Item2})")
        Next
        For Each recebida In {("CM", 30, "2026-03-10"), ("CP", 20, "2026-04-02"), ("XX", 500, "2026-03-11")}
            _banco.Executar($"INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, Valor_Rec, Data_Rec) VALUES (11, 'GF1', 1, 2, '{recebida.Item1}', 2, {recebida.Item2}, '{recebida.Item3}')")
        Next

        Dim gestao As New Talledex.UAU.Vendas.Gerenciadores.GerGestaoFinImob
        Assert.Equal(200.0, gestao.BuscaValorDeCreditoCorrecaoDaVenda(11, "GF1", 1, ""))
        Assert.Equal(30.0, gestao.BuscaValorDeCreditoCorrecaoDaVendaMes(11, "GF1", 1, New Date(2026, 3, 15), ""))
    End Sub

    <Fact>
    Public Sub RecebimentoSimplificadoDeVendaApontaVendaInexistenteDataAnteriorEParcelaDuplicadaOuAusente()
        ' 018 GerRecebimento: the checks of a simplified receipt of sales before it is received.
        _banco.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Status_Ven) VALUES (12, 'RS1', 1, '2026-01-10', 0)")
        _banco.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) VALUES (12, 'RS1', 1, 1, 'P', 1)")
        Dim parcela = Function(venda As Integer, numero As Integer) New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcelaSimplificada With {
            .Obra = "RS1", .NumeroContrato = venda, .NumParc = numero, .NumParcGer = numero, .TipoParc = "P"}
        Dim recebimento = Function(data As Date) New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoSimplificado With {
            .Empresa = 12, .DataRecebimento = data, .OrigemRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda,
            .TipoRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.TotalParcelas}
        Dim gerenciador As New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento

        Dim valido = recebimento(New Date(2026, 2, 1))
        valido.Parcelas.Add(parcela(1, 1))
        Assert.True(gerenciador.ValidarRecebimentoSimplificado(valido).Sucesso)

        Dim invalido = recebimento(New Date(2026, 1, 5))
        invalido.Parcelas.AddRange({parcela(1, 1), parcela(1, 1), parcela(1, 2), parcela(2, 1)})
        Dim resultado = gerenciador.ValidarRecebimentoSimplificado(invalido)
        Assert.False(resultado.Sucesso)
        Assert.Contains("[12]-[RS1]-[2] A venda informada não existe!", resultado.Mensagem)
        Assert.Contains("A data de recebimento não pode ser inferior a data da venda!", resultado.Mensagem)
        Assert.Contains("[12]-[RS1]-[1]-[1]-[1]-[P] A parcela está duplicada na lista.!", resultado.Mensagem)
        Assert.Contains("[12]-[RS1]-[1]-[2]-[2]-[P] A parcela informada não existe em contas a receber!", resultado.Mensagem)
    End Sub

    ''' <summary>
    ''' An instalment's calculated value (048 AmbienteCalculoParcelas over 006 RotinasCalcParcela, as 018 GerVenda's
    ''' RetornarParcelasReajustadasVenda and …Proposta calculate each row for the routes Recebiveis/ParcelasECobrancasDoCliente
    ''' (whose query reads a view the stand-in lacks) and Proposta/ConsultarPropostaPorId, whose test has the fine and late
    ''' interest by day): paid within the grace days it is its value; after them, when the sale counts late interest
    ''' monthly, it takes the fine and the interest by month (months crossed plus one).
    ''' </summary>
    <Fact>
    Public Sub ParcelaPagaNaCarenciaSemAcrescimoEDepoisComJurosDeAtrasoPorMes()
        Dim calcular = Function(pagamento As Date, mensal As Boolean)
                           Dim linha = LinhaDeParcela(New Dictionary(Of String, Object) From {
                               {"Empresa_Ven", 28500}, {"Obra_Ven", "CP1"}, {"Multa_Ven", 0.02}, {"Juros_Ven", If(mensal, 0.01, 0.001)},
                               {"CarenciaAtraso_Ven", 3}, {"JuroAtrasoMensal_ven", mensal}})
                           Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
                               Dim calculo = ambiente.RetornaCalculoDaParcela(linha, pagamento, pagamento, False, False, False)
                               Return $"{calculo.dblValorParcela} = multa {calculo.dblValMulta} + juros {calculo.dblValJuroAtraso}"
                           End Using
                       End Function

        Assert.Equal("1000 = multa 0 + juros 0", calcular(#6/5/2024#, False))
        Assert.Equal("1040 = multa 20 + juros 20", calcular(#7/10/2024#, True))
    End Sub

    ''' <summary>
    ''' The mobile summary of rights transfers awaiting approval (CessaoDireitoIntegration.ConsultaSolicitacaoCessaoDireitoAgrupado,
    ''' which only 043's Venda controller calls, and that file is not built) gives one row per company and site, with the
    ''' number of transfers and their total: two transfers of site C245 (1000 and 500) and one of site D245 (300) give
    ''' C245 with 2 and 1500, D245 with 1 and 300.
    ''' </summary>
    <Fact>
    Public Sub ResumoDasCessoesDeDireitoEhUmaLinhaPorEmpresaEObra()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U24500', 'Ana', 0)")
        _banco.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U24500', 'FIMNTVENCESDIR', 126)")
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (24500, 'Empresa 24500')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (24500, 'C245', 'Torre C'), (24500, 'D245', 'Torre D')")
        For Each cessao In {("C245", 1, 1000), ("C245", 2, 500), ("D245", 3, 300)}
            _banco.Executar($"INSERT INTO VendaHist (Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, TipoMnt_vhist, ValorTot_vhist) VALUES (24500, '{cessao.Item1}', {cessao.Item2}, 1, 8, {cessao.Item3})")
        Next

        Dim resumo = New Talledex.UAU.Comp.IntegracaoMobileAPI.CessaoDeDireito.CessaoDireitoIntegration().ConsultaSolicitacaoCessaoDireitoAgrupado("24500|C245,24500|D245", "U24500", "")

        Assert.Equal({"C245 2 1500", "D245 1 300"}, resumo.Select(Function(r) $"{r.codObra} {r.quantidade} {r.valorTotal}"))
    End Sub

    ''' <summary>
    ''' 018 GerRecebimento's checks of a receipt's sale and proposal instalments: a positive discount is held to the user's
    ''' limit for discounts in instalment receipts (type 22, here 5 % at company level), taken on the net plus the surcharge
    ''' for a sale and on the net alone for a proposal; a missing instalment is named.
    ''' </summary>
    <Fact>
    Public Sub DescontoNoRecebimentoDeParcelasSegueAAlcadaDoUsuario()
        _banco.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc, TipoValor_alc) VALUES (4107, 'U4107', 22, 5, 0)")
        _banco.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) VALUES (4107, 'RA1', 1, 1, 'P', 1), (4107, 'RA1', 1, 2, 'P', 2)")
        _banco.Executar("INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven) VALUES (41070, 4107, 'RA1')")
        _banco.Executar("INSERT INTO PropostaParcela (NumProp_ppar, Tipo_pPar, NumParc_ppar, NumParcGer_ppar) VALUES (41070, 'P', 1, 1)")
        Dim parcela = Function(contrato As Integer, numero As Integer, desconto As Double, liquido As Double, acrescimo As Double) New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela With {
            .Obra = "RA1", .ObraFiscal = "RA1", .NumVenda = contrato, .NumParc = numero, .NumParcGer = numero, .TipoParc = "P", .ValorPrincLanc = 1000,
            .ValorDescontoLanc = desconto, .ValorLiquidoReceber = liquido, .ValorAcrescimoLanc = acrescimo}
        Dim validar = Function(funcao As String, parcelas As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela())
                          Dim recebimento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTOAssistenteRecebimento With {.Empresa = 4107, .UsuarioLogado = "U4107"}
                          recebimento.Parcelas.AddRange(parcelas)
                          Dim metodo = GetType(Talledex.UAU.Vendas.Gerenciadores.GerRecebimento).GetMethod(funcao, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                          Return CStr(metodo.Invoke(New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento, New Object() {recebimento, True}))
                      End Function
        Const semAlcada = "O usuário não tem alçada para aplicar o desconto no recebimento da parcela!"

        ' 50 on a net of 900 and a surcharge of 100 is 5 % of the sale's base; 60 on 1000 is 6 %.
        Dim venda = validar("ValidarRecebimentoVendaParcelas", {parcela(1, 1, 50, 900, 100), parcela(1, 2, 60, 1000, 0), parcela(1, 9, 0, 1000, 0)})
        Assert.DoesNotContain("[4107]-[RA1]-[1]-[1]-[1]-[P] " & semAlcada, venda)
        Assert.Contains("[4107]-[RA1]-[1]-[2]-[2]-[P] " & semAlcada, venda)
        Assert.Contains("[4107]-[RA1]-[1]-[9]-[9]-[P] A parcela informada não existe em contas a receber!", venda)

        ' The same discount on a proposal's instalment is 50 on 900, over the limit.
        Dim proposta = validar("ValidaRecebimentoPropostaParcelas", {parcela(41070, 1, 50, 900, 100)})
        Assert.Contains("[4107]-[RA1]-[41070]-[1]-[1]-[P] " & semAlcada, proposta)
    End Sub

    ''' <summary>
    ''' 018 GerRecebimento.ValidarRecebimentoVenda (private; GerRecebimento.ValidarRecebimento calls it for a sale's
    ''' receipt): an electronic credit with the account filled and the bank left empty gets the message that both
    ''' must be filled, with no look-up of the account under an empty bank.
    ''' </summary>
    <Fact>
    Public Sub CreditoEletronicoComContaESemBancoPedeBancoEConta()
        Dim recebimento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTOAssistenteRecebimento With {.Empresa = 4115, .Banco = "", .Conta = "C1", .HistContabil = ""}
        Dim formaPagamento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTOFormaPagamento
        formaPagamento.AdicionarCredEletro(New Talledex.UAU.Vendas.DTOs.Recebimento.DTOCreditoEletronico With {.NumControle = 1, .Valor = 100})

        Dim metodo = GetType(Talledex.UAU.Vendas.Gerenciadores.GerRecebimento).GetMethod("ValidarRecebimentoVenda", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim mensagem = CStr(metodo.Invoke(New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento, New Object() {recebimento, formaPagamento}))

        Assert.Contains("Para efetuar o depósito do crédito eletrônico, os campos Banco e Conta devem estar preenchidos.", mensagem)
    End Sub

    ''' <summary>
    ''' 018 GerGestaoDebitoFinanciamento.AtualizarControleFinanceiro (private; its caller, the recognition of construction
    ''' interest in GerGestaoDebitoFinanciamento.vb, is kept out): a credit operation (0) takes the outflow entry (EntSai 1)
    ''' of the bank and number, gives it the sale's client and, with the account open for the date, the sale's site.
    ''' </summary>
    <Fact>
    Public Sub ControleFinanceiroDeJurosDeObraDeCreditoTomaASaidaEAObraDaVendaComAContaAberta()
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, DtIni_obr, DtFim_obr) VALUES (57, 'JO1', '2026-01-01', '2026-12-31')")
        For Each entSai In {0, 1}
            _banco.Executar($"INSERT INTO EntSaiEmpAplic (Banco_es, Conta_es, Empresa_es, EntSai_es, Num_es, Obra_es, ClienteVenda_es, Data_es, DataCad_es) VALUES (5, 'C57', 57, {entSai}, 7, 'ANT', 1, '2026-03-15', '2026-03-15')")
        Next

        AtualizarControleFinanceiroDeJurosDeObra(57, "JO1", operacao:=0)

        Assert.Equal("JO1 81", CStr(_banco.Consultar("SELECT Obra_es + ' ' + CAST(ClienteVenda_es AS VARCHAR(10)) FROM EntSaiEmpAplic WHERE Empresa_es = 57 AND EntSai_es = 1")))
        Assert.Equal("ANT 1", CStr(_banco.Consultar("SELECT Obra_es + ' ' + CAST(ClienteVenda_es AS VARCHAR(10)) FROM EntSaiEmpAplic WHERE Empresa_es = 57 AND EntSai_es = 0")))
    End Sub

    ''' <summary>
    ''' The same with the entry's bank account closed (a fiscal closing of kind 5 for that bank and account after the
    ''' date): the site stays, and a task comment is written on the entry's selection.
    ''' </summary>
    <Fact>
    Public Sub ControleFinanceiroDeJurosDeObraComAContaFechadaGuardaAObraEComenta()
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, DtIni_obr, DtFim_obr) VALUES (58, 'JO2', '2026-01-01', '2026-12-31')")
        _banco.Executar("INSERT INTO EntSaiEmpAplic (Banco_es, Conta_es, Empresa_es, EntSai_es, Num_es, Obra_es, ClienteVenda_es, Data_es, DataCad_es) VALUES (5, 'C58', 58, 1, 7, 'ANT', 1, '2026-03-15', '2026-03-15')")
        _banco.Executar("INSERT INTO FechaFiscalBancoConta (ContabilSocietario_ffbc, Conta_ffbc, Data_ffbc, Empresa_ffbc, NumBanco_ffbc, TipoFef_ffbc) VALUES (0, 'C58', '2026-03-20', 58, 5, 5)")

        AtualizarControleFinanceiroDeJurosDeObra(58, "JO2", operacao:=0)

        Assert.Equal("ANT 81", CStr(_banco.Consultar("SELECT Obra_es + ' ' + CAST(ClienteVenda_es AS VARCHAR(10)) FROM EntSaiEmpAplic WHERE Empresa_es = 58 AND EntSai_es = 1")))
        Assert.Contains("do controle está fechada para sua data", CStr(_banco.Consultar("SELECT Comentario_Com FROM Comentario WHERE NumDoc_Com = 'ContFinanceiroSaida 5-C58-7-1'")))
    End Sub

    Private Sub AtualizarControleFinanceiroDeJurosDeObra(ByVal empresa As Integer, ByVal obra As String, ByVal operacao As Integer)
        Dim dto As New Talledex.UAU.Vendas.DTOs.DTOReconhecimentoFinanceiro With {
            .Empresa = empresa, .Banco = 5, .Conta = "C" & empresa, .NumeroEntradaSaida = 7, .Operacao = operacao,
            .CodigoCliente = 81, .CodigoDaObra = obra, .Data = New Date(2026, 3, 15), .Usuario = "TESTES"}
        ' The closing check writes its dates day first, as the site's culture (pt-BR) reads them.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            GetType(Talledex.UAU.Vendas.Gerenciadores.GerGestaoDebitoFinanciamento).GetMethod("AtualizarControleFinanceiro",
                Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(New Talledex.UAU.Vendas.Gerenciadores.GerGestaoDebitoFinanciamento, {dto})
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ''' <summary>
    ''' The financial entry of a digital intermediary's fee on a receipt (018 GerRecebimento.InserirControleFinanceiroTaxaIntermediarioDigital,
    ''' as ReceberCobranca writes it): of a site with no fiscal site for financial entries (FiscControleFin_obr NULL) its fiscal
    ''' site is the instalment's own site.
    ''' </summary>
    <Fact>
    Public Sub TaxaDoIntermediarioDeObraSemObraFiscalFicaComAObraDaParcela()
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, DtIni_obr, DtFim_obr) VALUES (11303, 'TI1', '2026-01-01', '2026-12-31')")
        _banco.Executar("INSERT INTO CCorrente (Empresa_banco, Numero_banco, Conta_banco, AtInat_banco) VALUES (11303, 341, 'C11303', 0)")
        _banco.Executar("INSERT INTO CAP (Codigo_cger, AtInat_cger) VALUES ('CAP11303', 0)")
        _banco.Executar("INSERT INTO CategoriasDeTipoDeMovimentacao (Codigo_cger, AtInat_cger) VALUES ('CAT11303', 0)")
        Dim recebimento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoSimplificado With {
            .Empresa = 11303, .Banco = "341", .Conta = "C11303", .UsuarioLogado = "TESTES", .DataCreditoIntermediarioDigital = #3/17/2026#, .ValorTarifaIntermediario = 2.5}
        recebimento.Parcelas.Add(New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcelaSimplificada With {.Obra = "TI1", .NumeroContrato = 1, .NumParc = 1, .NumParcGer = 1, .TipoParc = "P"})
        Dim intermediario As New Talledex.UAU.Repositorio.IntermediarioDigitalCobInfo With {.CodCategFinan_idc = "CAT11303", .CapTarifa_idc = "CAP11303"}
        ' The credit date is formatted and read back day first, as the site's culture (pt-BR).
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            Dim resultado = New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento().InserirControleFinanceiroTaxaIntermediarioDigital(recebimento, intermediario, 77)
            Assert.True(resultado.Sucesso, resultado.Mensagem)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Assert.Equal("TI1", CStr(_banco.Consultar("SELECT ObraFisc_es FROM EntSaiEmpAplic WHERE Empresa_es = 11303")))
    End Sub

    ''' <summary>
    ''' The instalment count of a group (GerCustas.RetornarQuantidadeParcelasDoGrupo) adds the open and the received ones,
    ''' also when both counts are equal: 3 open and 3 received give 6.
    ''' </summary>
    <Fact>
    Public Sub QuantidadeDeParcelasDoGrupoSomaAbertasERecebidasIguais()
        _banco.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, TotParc_Prc, GrupoParc_Prc) VALUES (32757, 'G5Q', 1, 1, 'P', 1, 6, 1), (32757, 'G5Q', 1, 2, 'P', 2, 6, 1), (32757, 'G5Q', 1, 3, 'P', 3, 6, 1)")
        _banco.Executar("INSERT INTO Recebidas (Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, ParcType_Rec, TotParc_Rec, GrupoParc_Rec) VALUES (32757, 'G5Q', 1, 4, 'P', 4, 'P', 6, 1), (32757, 'G5Q', 1, 5, 'P', 5, 'P', 6, 1), (32757, 'G5Q', 1, 6, 'P', 6, 'P', 6, 1)")
        Assert.Equal(6, New Talledex.UAU.Comp.GerCustas().RetornarQuantidadeParcelasDoGrupo(32757, "G5Q", 1, "P", 1))
    End Sub

    ''' <summary>
    ''' 004 GerVenda.ExisteLocalArqBancarioBancoConta: True for a file location linked to the company, bank and
    ''' account; False for a location that is not linked.
    ''' </summary>
    <Fact>
    Public Sub LocalDeArquivoVinculadoAContaCorrenteExiste()
        _banco.Executar("INSERT INTO CCorrente (Empresa_banco, Numero_banco, Conta_banco, Descri_banco, Agencia_banco, Tipo_banco) VALUES (3109, 1, 'C3109', 'Banco 3109', '0001', 0)")
        _banco.Executar("INSERT INTO CCorrenteLocalArquivo (Empresa_cla, Numero_cla, Conta_cla, NumLocArqBancario_cla) VALUES (3109, 1, 'C3109', 4)")

        Dim gerenciador As New Talledex.UAU.Comp.GerVenda
        Assert.True(gerenciador.ExisteLocalArqBancarioBancoConta(4, 3109, 1, "C3109"))
        Assert.False(gerenciador.ExisteLocalArqBancarioBancoConta(5, 3109, 1, "C3109"))
    End Sub

    ''' <summary>
    ''' 004 GerVenda.GravarHistoricoUnidVendas: a unit of the sale with no status history yet gets its first row
    ''' (Num_hst 1, the status given); a second call with the same status adds nothing.
    ''' </summary>
    <Fact>
    Public Sub HistoricoDeUnidadeSemHistoricoAnteriorEhGravado()
        _banco.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Status_Ven) VALUES (3108, 'HU1', 1, '2026-01-10', 0)")
        _banco.Executar("INSERT INTO ItensVenda (Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv) VALUES (3108, 'HU1', 1, 5, 7)")
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid) VALUES (3108, 5, 7, 'HU1')")

        Dim gerenciador As New Talledex.UAU.Comp.GerVenda
        For vez = 1 To 2
            gerenciador.GravarHistoricoUnidVendas(3108, "HU1", 1, 2, "TESTES", Talledex.UAU.Comp.GerVenda.EnumMensagemStatusUnidade.ContasaReceber, True)
        Next

        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM HistStatusPerson WHERE Empresa_hst = 3108 AND NumProd_hst = 5 AND NumPer_hst = 7")))
        Assert.Equal(1, CInt(_banco.Consultar("SELECT Num_hst FROM HistStatusPerson WHERE Empresa_hst = 3108 AND NumProd_hst = 5 AND NumPer_hst = 7")))
        Assert.Equal(2, CInt(_banco.Consultar("SELECT UltStatus_hst FROM HistStatusPerson WHERE Empresa_hst = 3108 AND NumProd_hst = 5 AND NumPer_hst = 7")))
    End Sub

    ''' <summary>
    ''' Two histories of a sale calculated in one environment (048 AmbienteCalculoParcelas with the sale's history, as
    ''' ExecutorCalcParcelaReceberRecebida calculates each row of the view) are corrected each by its own history's
    ''' index plan: history 1 by I311A (100 to 110), history 2 by I311B (100 to 120), on 1000.
    ''' </summary>
    <Fact>
    Public Sub CadaHistoricoDaVendaCorrigeComSeuPlanoDeIndices()
        _banco.Executar("INSERT INTO Indices (Cod_idx, Descr_idx, Tipo_idx, AtInat_idx) VALUES ('I311A', 'Indice A', 1, 0), ('I311B', 'Indice B', 1, 0)")
        _banco.Executar("INSERT INTO ValIdx (Idx_vi, Data_vi, Valor_vi) VALUES ('I311A', '2024-01-01', 100), ('I311A', '2024-06-01', 110), ('I311B', '2024-01-01', 100), ('I311B', '2024-06-01', 120)")
        _banco.Executar("INSERT INTO PlanoIndexadorHist (Empresa_pidxh, ObraVen_pidxh, NumVen_pidxh, NumVhist_pidxh, IdxReaj_pidxh, Data_pidxh, GrupoIdx_pidxh) VALUES (3111, 'PH1', 1, 1, 'I311A', '2024-01-01', 0), (3111, 'PH1', 1, 2, 'I311B', '2024-01-01', 0)")
        Dim historico = Function(numero As Integer) LinhaDeParcela(New Dictionary(Of String, Object) From {
            {"Empresa_Ven", 3111}, {"Obra_Ven", "PH1"}, {"NumHistorico_ven", numero}, {"IdxReaj_Prc", "I311A"}, {"Tipo_idx", "1"},
            {"DtIdxParc_Prc", #1/1/2024#}, {"DataBaseResiduo_Ven", #1/1/2024#}})

        Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
            Dim correcao = Function(linha As DataRow) ambiente.RetornaCalculoDaParcela(linha, #6/3/2024#, #6/3/2024#, False, False, False, UsaHistoricoVenda:=True).dblValCorrecao
            Assert.Equal(100.0, correcao(historico(1)))
            Assert.Equal(200.0, correcao(historico(2)))
        End Using
    End Sub

    ''' <summary>
    ''' An instalment's interest under a yearly due type with an interval of 2 (048 AmbienteCalculoParcelas over 006
    ''' RotinasCalcParcela): 21 % for the two years is 10 % a year, so one instalment of 1000 due a year after its interest
    ''' date (Price, one instalment) takes 100 of interest.
    ''' </summary>
    <Fact>
    Public Sub JurosAnuaisComIntervaloDeDoisAnosSaoATaxaDoBienio()
        Dim linha = LinhaDeParcela(New Dictionary(Of String, Object) From {
            {"Empresa_Ven", 3112}, {"Obra_Ven", "JB1"}, {"Cod_tv", "B"}, {"TipoInt_tv", "A"}, {"Interv_tv", 2}, {"JurosParc_Prc", 0.21}, {"AmortParc_Prc", 1},
            {"Data_Prc", #6/3/2025#}, {"DtParc_Prc", #6/3/2025#}})

        Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
            Dim calculo = ambiente.RetornaCalculoDaParcela(linha, #6/3/2025#, #6/3/2025#, False, False, False)
            Assert.Equal("1100 = 1000 + juros 100", $"{calculo.dblValorParcela} = {calculo.dblValPrincParcela} + juros {calculo.dblValJurosParcela}")
        End Using
    End Sub

    ''' <summary>
    ''' One instalment row of the view the calculation reads (1000 due 3 June 2024, monthly, in R$, with no interest, fine
    ''' or grace), with the values given in its place.
    ''' </summary>
    Private Shared Function LinhaDeParcela(ByVal valores As Dictionary(Of String, Object)) As DataRow
        Dim colunas As New Dictionary(Of String, Object) From {
            {"Empresa_Ven", 0}, {"Obra_Ven", ""}, {"Num_ven", 1}, {"Tipo_Prc", "P"}, {"IdxReaj_Prc", "R$"}, {"NumParc_prc", 1}, {"NumParcGer_prc", 1},
            {"Cod_tv", "M"}, {"freq_tv", 1}, {"TipoInt_tv", "M"}, {"Interv_tv", 1}, {"dia_tv", 0}, {"TipoCont_tv", ""}, {"inicio_tv", 0}, {"util_tv", 0},
            {"AntProrr_tv", 0}, {"Tipo_idx", "0"}, {"ValidaFeriado_Obr", 0}, {"Valor_prc", 1000.0}, {"ValDescontoCusta_Prc", 0.0}, {"TotParc_Prc", 1},
            {"AntecipaJurosLinear_ven", False}, {"ValorTaxaBol_Prc", 0.0}, {"ValDescontoImposto_Prc", 0.0}, {"Multa_Ven", 0.0}, {"MultaFracionada_Ven", False},
            {"Juros_Ven", 0.0}, {"JurosParc_Prc", 0.0}, {"PorcSegJuros_prc", 0.0}, {"AmortParc_Prc", 0}, {"CarenciaAtraso_prc", 0}, {"CarenciaAtraso_Ven", 0},
            {"RetroagirIdx_Ven", 0}, {"GrupoIdx_Prc", 0}, {"Data_Prc", #6/3/2024#}, {"DtIdxParc_Prc", #6/3/2024#}, {"DtJurParc_Prc", #6/3/2024#},
            {"DataSegJuros_prc", DBNull.Value}, {"DtParc_Prc", #6/3/2024#}, {"DataBaseResiduo_Ven", #6/3/2024#}, {"BegEndParc_Prc", 0}, {"JurContrato_Ven", False},
            {"GerarResiduo_Ven", False}, {"ReajusteAnual_Ven", False}, {"ValorResiduo_Prc", 0.0}, {"DtJurosComJuros_prc", 0}, {"CobrarJurosRecPosChave_Ven", 0},
            {"AntecipaCorrecao_Ven", 0}, {"AnteciparCorrecaoProxPer_ven", False}, {"CarenciaAtrasoCorrecao_prc", 0}, {"CarenciaAtrasoCorrecao_Ven", 0},
            {"CorrecaoProRata_Ven", 0}, {"CorrecaoAtr_Ven", 0}, {"CobrarMulta_prc", 1}, {"CobrarCorrecao_prc", 1}, {"CobrarJurosAtr_prc", 1},
            {"AniversarioContr_Ven", 0}, {"PeriodoMesReajuste_ven", 12}, {"ZerarCorrecaoNegativa_ven", False}, {"CorrecaoCrescente_ven", False},
            {"CorrecaoAtrasoPerson_ven", False}, {"JurosAnual_ven", 0}, {"PeriodoMesJuros_ven", 0}, {"CobrarJurosProRata_prc", False},
            {"CobrarJurosProRataPrimeiroMes_prc", False}, {"JuroAtrasoMensal_ven", False}}
        For Each valor In valores
            colunas(valor.Key) = valor.Value
        Next
        Dim tabela As New DataTable
        For Each coluna In colunas
            tabela.Columns.Add(coluna.Key)
        Next
        Return tabela.Rows.Add(colunas.Values.ToArray())
    End Function

    ''' <summary>
    ''' 004 Validacoes.Recebimentos (the check 018 GerRecebimento runs before a receipt): a receipt dated before the sale's
    ''' last maintenance, a cession of rights (type 2) after a change of parameters (type 4), is refused as received
    ''' before it, and the cession keeps its date (its type allows no change of it).
    ''' </summary>
    <Fact>
    Public Sub RecebimentoAnteriorAUltimaManutencaoDeCessaoNaoMudaSuaData()
        _banco.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Status_Ven) VALUES (3113, 'UH1', 1, '2026-01-10', 0)")
        _banco.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) VALUES (3113, 'UH1', 1, 1, 'P', 1)")
        _banco.Executar("INSERT INTO VendaHist (Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, TipoMnt_vhist, DataMnt_vhist, DataVen_vhist) VALUES (3113, 'UH1', 1, 1, 4, '2026-02-01', '2026-01-10'), (3113, 'UH1', 1, 2, 2, '2026-03-01', '2026-01-10')")

        Dim recebimentos As New Talledex.UAU.Comp.Validacoes.Recebimentos
        recebimentos.AdicionarRecebimentos(3113, "UH1", 1, 1, 1, "P", "2026-01-10", "2026-02-15", "")
        ' The fiscal closing check of a change of the history's date reads its dates day first, as the site's culture (pt-BR).
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            Assert.Contains("possuem data de recebimento inválida", recebimentos.ValidarRecebimentos(0))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Assert.Equal(#3/1/2026#, CDate(_banco.Consultar("SELECT DataMnt_vhist FROM VendaHist WHERE Empresa_vhist = 3113 AND Num_vhist = 2")))
    End Sub

    ''' <summary>
    ''' The import of a product's property details (004 GerPersonalizacoes.GravarRegistrosImportadosDetalheImovel) writes
    ''' the detail of a unit of the work that has none yet, its complement taken from the unit's chosen field.
    ''' </summary>
    <Fact>
    Public Sub ImportacaoDeDetalheDoImovelGravaODetalheDaUnidadeQueNaoTem()
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid, Vendido_unid) VALUES (3126, 'DI78', 7801, 1, 'AP-101', 0)")
        Dim detalhe As New Talledex.UAU.Repositorio.UnidadeDetalheInfo()
        detalhe.TipoContrato_udt = 0 : detalhe.DataCad_udt = #1/5/2026# : detalhe.UsrCad_udt = "TESTES"
        Dim resultado = New Talledex.UAU.Comp.GerPersonalizacoes().GravarRegistrosImportadosDetalheImovel(3126, "DI78", 7801, detalhe, False, "Identificador_unid", False, False, "TESTES")
        Assert.True(resultado.Sucesso, resultado.Mensagem)
        Assert.Equal("AP-101", CStr(_banco.Consultar("SELECT ComplEnd_udt FROM UnidadeDetalhe WHERE Empresa_udt = 3126 AND Prod_udt = 7801 AND NumPer_udt = 1")))
    End Sub

    ''' <summary>
    ''' The accounts and taxes of an imported property detail (004 GerPersonalizacoes.ValidarDadosImpotContaTributo, as
    ''' ImportacaoDetalheImovel checks its sheet "Contas"): with the developer responsible for the payment (1), the buyer (1)
    ''' is refused as the one responsible.
    ''' </summary>
    <Fact>
    Public Sub ContaTributoComEmpreendedorPagandoRecusaOCompradorComoResponsavel()
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Vendido_unid) VALUES (3127, 'CT76', 7601, 1, 0)")
        _banco.Executar("INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt) VALUES (3127, 7601, 1)")
        _banco.Executar("INSERT INTO TipoContaTributo (Tipo_tct, Descr_tct) VALUES (76, 'IPTU')")
        Dim contas As UAUADODB.Recordset = New Talledex.UAU.Repositorio.ContaTributo().ExecuteSql("SELECT CAST(1 AS INT) AS NumPerUnid_ct, CAST(76 AS TINYINT) AS Tipo_ct, 'IPTU' AS Descr_ct, '123' AS Inscricao_ct, NULL AS Titular, " &
                    "NULL AS EmpresaBanco_ct, NULL AS NumeroBanco_ct, NULL AS ContaBanco_ct, CAST(0 AS TINYINT) AS Apresentar_ct, CAST(1 AS TINYINT) AS RespFixo_ct, " &
                    "'2026' AS AnoExercicio, CAST(1 AS TINYINT) AS Responsavel, 1 AS TotalParcelas, CAST('2026-03-10' AS DATETIME) AS Vencimento, 100.0 AS Valor, " &
                    "CAST(0 AS BIT) AS GerarProcesso, CAST(0 AS TINYINT) AS Pagador, 0 AS Situacao")
        Dim resultado = New Talledex.UAU.Comp.GerPersonalizacoes().ValidarDadosImpotContaTributo(contas, contas, 3127, 7601)
        Assert.False(resultado.Sucesso)
        Assert.Contains("quanto o empreendedor responsável pelo pagamento for igual 1", resultado.Mensagem)
    End Sub

    ''' <summary>
    ''' 004 GerVenda.MontaUpdatesVendas with the complete data: the sales of every entry move to the new code, and so do
    ''' their history rows, which are found by the sale's number (NumVend_vhist), not by their own.
    ''' </summary>
    <Fact>
    Public Sub MigracaoComDadosCompletosMoveAsVendasDeCadaEntradaESeuHistorico()
        _banco.Executar("CREATE TABLE RecebidasHist (Empresa_rec SMALLINT, Obra_Rec VARCHAR(5), NumVend_Rec INT, Cliente_Rec INT)")
        _banco.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (3961, 'MV1', 1, 71), (3961, 'MV1', 2, 72)")
        _banco.Executar("INSERT INTO VendaHist (Empresa_vhist, Obra_vhist, NumVend_vhist, Num_vhist, Cliente_vhist) VALUES (3961, 'MV1', 2, 3, 72)")
        Dim entrada = Function(antigo As String, chave As String) New Talledex.UAU.Comp.GerVenda.DadosConsulta With {
            .CodigoNovo = "90", .CodigosAntigos = New List(Of String) From {antigo}, .ChavesVenda = New List(Of String) From {chave}}

        Dim gerenciador As New Talledex.UAU.Comp.GerVenda
        Assert.True(gerenciador.MontaUpdatesVendas(New List(Of Talledex.UAU.Comp.GerVenda.DadosConsulta) From {entrada("71", "3961-MV1/1"), entrada("72", "3961-MV1/2")}, True).Sucesso)
        Assert.Equal(2, CInt(_banco.Consultar("SELECT COUNT(*) FROM Vendas WHERE Empresa_ven = 3961 AND Cliente_Ven = 90")))
        Assert.Equal(90, CInt(_banco.Consultar("SELECT Cliente_vhist FROM VendaHist WHERE Empresa_vhist = 3961")))
    End Sub

    ''' <summary>
    ''' 004 GerVenda.ExportarPessoasDaVenda: the people go to a sibling "-Pessoas.xml" file of the given path, whatever the
    ''' case of its extension, and the given file is left as it was.
    ''' </summary>
    <Fact>
    Public Sub PessoasDaVendaVaoParaOArquivoIrmaoComExtensaoEmMaiusculas()
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "pessoas-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        Try
            IO.File.WriteAllText(IO.Path.Combine(pasta, "Vendas.XML"), "vendas")
            Dim gerenciador As New Talledex.UAU.Comp.GerVenda
            gerenciador.ExportarPessoasDaVenda("", IO.Path.Combine(pasta, "Vendas.XML"))
            Assert.Equal("vendas", IO.File.ReadAllText(IO.Path.Combine(pasta, "Vendas.XML")))
            Assert.True(IO.File.Exists(IO.Path.Combine(pasta, "Vendas-Pessoas.xml")))
        Finally
            IO.Directory.Delete(pasta, True)
        End Try
    End Sub
End Class
