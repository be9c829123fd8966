' The plan products a salesperson may offer in a proposal (043 Proposta, 004 GerPropostaVenda) on the
' stand-in: products with quantity for sale and units, active, of works the salesperson is listed for or
' that list no one.
<Collection("Banco")>
Public Class PropostasTests
    ''' <summary>
    ''' Shared database fixture of the "Banco" collection; tests write rows with Executar and read
    ''' single values back with Consultar, each test using its own company numbers and keys, so its
    ''' rows stay apart from those of the other tests sharing the fixture.
    ''' </summary>
    Private ReadOnly _banco As BancoFixture

    ''' <summary>
    ''' xUnit hands in the collection's single fixture instance, so every test class in "Banco"
    ''' works against the same database.
    ''' </summary>
    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub ProdutosDoPlanoSaoOsAtivosComUnidadesDasObrasDoVendedor()
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (301, 'Vendedor')")
        ' Pairs of product number and AtInat_psc; only product 12 carries 1.
        For Each produto In {(10, 0), (11, 0), (12, 1)}
            _banco.Executar($"INSERT INTO PrdSrv (NumProd_psc, AtInat_psc) VALUES ({produto.Item1}, {produto.Item2})")
        Next
        ' Product 11 has nothing for sale; product 12 is inactive.
        For Each plano In {("P1", 10, 5, 1), ("P1", 11, 0, 1), ("P1", 12, 5, 1), ("P2", 10, 5, 2)}
            ' Tuples are works, product, quantity for sale and unit number; every plan row names
            ' person 301, so the salesperson filter can only come from the works' user list, not
            ' from CodPes_ppl.
            _banco.Executar($"INSERT INTO PlanProd (Empresa_ppl, Obra_ppl, Prod_ppl, QtdeVen_ppl, CodPes_ppl, Descricao_ppl) VALUES (3, '{plano.Item1}', {plano.Item2}, {plano.Item3}, 301, 'Casa')")
            ' One unit per plan row, so each product has units in its works and only quantity,
            ' activity or the user list can drop it.
            _banco.Executar($"INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid) VALUES (3, '{plano.Item1}', {plano.Item2}, {plano.Item4})")
        Next
        ' Works P1 lists only "ana"; P2 lists no one.
        _banco.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (3, 'P1', 'ana')")

        Dim propostas As New Talledex.UAU.Comp.GerPropostaVenda
        ' Runs the query for company 3 and walks the returned recordset from its current row to
        ' EOF, collecting Prod_ppl in the recordset's order; each assertion expects one product or
        ' none, so that order is never tested.
        Dim produtos = Function(obra As String, vendedor As String)
                           Dim plano = propostas.ConsultarPlanProdPorEmpresaObraVendedor(3, obra, vendedor, 0)
                           Dim lista As New List(Of Integer)
                           While Not plano.DefaultView.EOF
                               lista.Add(plano.Prod_ppl)
                               plano.MoveNext()
                           End While
                           Return lista
                       End Function
        ' ana is listed on P1, so only product 10 remains: 11 has QtdeVen_ppl 0 and 12 is
        ' inactive.
        Assert.Equal({10}, produtos("P1", "ana"))
        ' bia is not listed on P1, and P1 lists someone, so nothing is offered even though product
        ' 10 qualifies.
        Assert.Empty(produtos("P1", "bia"))
        ' P2 has no ObrUsr row, so any salesperson, bia included, gets its active product 10 with
        ' quantity.
        Assert.Equal({10}, produtos("P2", "bia"))
    End Sub

    <Fact>
    Public Sub PrecoMinimoDaUnidadeEAPorcentagemDoValorDaCategoriaNaDataDaProposta()
        ' The category's value on the proposal's date is the last one not after it (200000, not 300000).
        _banco.Executar("INSERT INTO CategoriasPrecoProd (Empresa_cpp, NumProd_cpp, Codigo_cpp, Data_cpp, Valor_cpp) VALUES (4, 20, 'A', '2024-01-01', 200000)")
        ' Dated after the proposal date 2024-03-01 used below, so it must not be chosen.
        _banco.Executar("INSERT INTO CategoriasPrecoProd (Empresa_cpp, NumProd_cpp, Codigo_cpp, Data_cpp, Valor_cpp) VALUES (4, 20, 'A', '2024-06-01', 300000)")
        ' Unit 1 has no detail row; unit 2 is a contract of type 0; unit 3 is sold.
        For Each unidade In {(1, 105, 0), (2, 100, 0), (3, 100, 1)}
            _banco.Executar($"INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Codigo_Unid, PorcentPr_Unid, ValPreco_unid, Qtde_unid, Vendido_unid) VALUES (4, 'Q1', 20, {unidade.Item1}, 'A', {unidade.Item2}, 999, 2, {unidade.Item3})")
        Next
        _banco.Executar("INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt, TipoContrato_udt) VALUES (4, 20, 2, 0)")

        ' Queries company 4, works Q1, product 20 for salesperson "ana" on 2024-03-01.
        Dim unidades = New Talledex.UAU.Comp.GerPropostaVenda().ConsultarPlanProdPerson("1", 4, "Q1", "ana", 0, 20, "2024-03-01", 0)
        Dim precos As New Dictionary(Of Integer, Decimal)
        While Not unidades.DefaultView.EOF
            ' Keyed by unit number, so a unit returned twice would keep only its last PrecoMin.
            precos(unidades.NumPer_unid) = CDec(unidades.GetColumn("PrecoMin"))
            unidades.MoveNext()
        End While
        ' Unit 1: 105% of 200000 = 210000; unit 2: 100% of 200000 = 200000; unit 3 is sold and
        ' must be absent. Unit 1 shows a unit without a detail row is still priced.
        Assert.Equal({"1 210000", "2 200000"}, precos.OrderBy(Function(p) p.Key).Select(Function(p) $"{p.Key} {p.Value:0}"))
    End Sub

    <Fact>
    Public Sub AluguelComUnidadeQueRetemOPrimeiroAluguelPedeAMesmaRetencao()
        ' A rental proposal (type 1) of a unit that retains the first rent, sent with no retention: the retention checks of
        ' rental contracts (1 and 2) refuse it for not having the unit's option.
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Qtde_unid, ValPreco_unid, Vendido_unid) VALUES (32765, 'H6', 70020, 70021, 1, 1000, 0)")
        ' Contract type 1 with ReterPrimAluguel_udt 1 but percentage and instalment count 0, so
        ' only the option itself is in play.
        _banco.Executar("INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt, TipoContrato_udt, ReterPrimAluguel_udt, PorcPrimAluguel_udt, QtdeParcPrimAluguel_udt) VALUES (32765, 70020, 70021, 1, 1, 0, 0)")
        ' Plan row matching the item's contract 1 and item '1', so the item reaches the retention
        ' checks.
        _banco.Executar("INSERT INTO PlanProd (Empresa_ppl, Obra_ppl, Prod_ppl, QtdeVen_ppl, Contrato_ppl, Item_ppl, Controle_ppl) VALUES (32765, 'H6', 70020, 1, 1, '1', 0)")
        Dim itens As New Talledex.UAU.Repositorio.PropostaItens
        itens.AddNew(New Talledex.UAU.Repositorio.PropostaItensInfo With {.Empresa_pit = 32765, .Prod_pit = 70020, .NumPer_pit = 70021, .PrecoProd_pit = 1000, .Qtde_pit = 1, .Contrato_pit = 1, .Item_pit = "1"})
        ' TipoVenda_pven 1 is the rental proposal; with retention passed as Nothing it lacks the
        ' unit's retention option.
        Dim proposta As New Talledex.UAU.Repositorio.PropostaVendaInfo With {.Empresa_pven = 32765, .Obra_pven = "H6", .TipoVenda_pven = 1, .ValorTot_pven = 1000}

        Assert.Equal("A personalização selecionada deve ter a mesma opção de Reter 1º Aluguel.",
                     New Talledex.UAU.Comp.GerPropostaVenda().ValidarDadosPropostaItens(itens, proposta, Nothing, Nothing, Nothing, Nothing, "ana"))
    End Sub
    <Fact>
    Public Sub RetencaoDoPrimeiroAluguelNaoPassaDoValorDaPrimeiraParcela()
        ' A rental proposal retaining the first rent as its unit does (100% in one installment), whose retention
        ' (2000) is more than its first rent installment (1000): refused for the retention's value.
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Qtde_unid, ValPreco_unid, Vendido_unid) VALUES (32766, 'H6', 70030, 70031, 1, 1000, 0)")
        _banco.Executar("INSERT INTO UnidadeDetalhe (Empresa_udt, Prod_udt, NumPer_udt, TipoContrato_udt, ReterPrimAluguel_udt, PorcPrimAluguel_udt, QtdeParcPrimAluguel_udt) VALUES (32766, 70030, 70031, 1, 1, 100, 1)")
        _banco.Executar("INSERT INTO PlanProd (Empresa_ppl, Obra_ppl, Prod_ppl, QtdeVen_ppl, Contrato_ppl, Item_ppl, Controle_ppl) VALUES (32766, 'H6', 70030, 1, 1, '1', 0)")
        Dim itens As New Talledex.UAU.Repositorio.PropostaItens
        itens.AddNew(New Talledex.UAU.Repositorio.PropostaItensInfo With {.Empresa_pit = 32766, .Prod_pit = 70030, .NumPer_pit = 70031, .PrecoProd_pit = 1000, .Qtde_pit = 1, .Contrato_pit = 1, .Item_pit = "1"})
        Dim retencao As New Talledex.UAU.Repositorio.PropostaCustasRetencao
        ' Maximum retention of 2000, twice the 1000 of the only proposal instalment.
        retencao.AddNew(New Talledex.UAU.Repositorio.PropostaCustasRetencaoInfo With {.ValMaximo_pcr = 2000})
        Dim retencaoParcelas As New Talledex.UAU.Repositorio.PropostaCustasRetencaoParcela
        ' Single retention instalment of 2000, due on the same date as instalment 1 below.
        retencaoParcelas.AddNew(New Talledex.UAU.Repositorio.PropostaCustasRetencaoParcelaInfo With {.NumParc_pcrp = "1", .CapRepasse_pcrp = "", .DataVenc_pcrp = #2024-05-01#, .ValRetencao_pcrp = 2000})
        Dim parcelas As New Talledex.UAU.Repositorio.PropostaParcela
        ' Instalment 1 of 1000; the retention of 2000 exceeds it, which triggers the refusal.
        parcelas.AddNew(New Talledex.UAU.Repositorio.PropostaParcelaInfo With {.NumParc_ppar = 1, .NumParcGer_ppar = 1, .Tipo_pPar = "P", .CodTv_ppar = "M", .CodIdx_ppar = "I",
                        .Data_ppar = #2024-05-01#, .DataParc_ppar = #2024-05-01#, .DataIdxParc_ppar = #2024-05-01#, .DataJurParc_ppar = #2024-05-01#, .Valor_ppar = 1000})
        Dim proposta As New Talledex.UAU.Repositorio.PropostaVendaInfo With {.Empresa_pven = 32766, .Obra_pven = "H6", .TipoVenda_pven = 1, .ValorTot_pven = 1000}

        Assert.Equal("O valor da retenção não poderá ser maior que o valor da 1ª parcela.",
                     New Talledex.UAU.Comp.GerPropostaVenda().ValidarDadosPropostaItens(itens, proposta, retencao, retencaoParcelas, parcelas, Nothing, "ana"))
    End Sub

    ''' <summary>
    ''' The instalment types a commission's calculation form ignores (CalculoDeducaoComissaoDetalhado.RetornaTipoParelasProposta,
    ''' read by every deduction check of a proposal's commission) come back joined by ";": a form ignoring "E61" and
    ''' "C61" gives both.
    ''' </summary>
    <Fact>
    Public Sub TiposDeParcelaIgnoradosPelaComissaoSaoLidos()
        ' Two instalment types registered, so the form's ignored list refers to existing types.
        _banco.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('E61', 'Entrada'), ('C61', 'Chaves')")
        ' IDENTITY_INSERT lets the fixed key 61001 go into an identity column; it is switched off
        ' in the same batch because SQL Server allows it on for only one table per session.
        _banco.Executar("SET IDENTITY_INSERT ComissaoFormasCalculo ON; INSERT INTO ComissaoFormasCalculo (Num_cfc, Descr_cfc) VALUES (61001, 'Forma 61001'); SET IDENTITY_INSERT ComissaoFormasCalculo OFF")
        ' Commission and form both carry 61001, so the method's argument matches whichever of the
        ' two it reads.
        _banco.Executar("SET IDENTITY_INSERT Comissao ON; INSERT INTO Comissao (Num_com, Descr_com, NumCfc_com) VALUES (61001, 'Comissao 61001', 61001); SET IDENTITY_INSERT Comissao OFF")
        _banco.Executar("INSERT INTO ComissaoParcelasDesconsiderar (NumCfc_cpd, TipoPar_cpd) VALUES (61001, 'E61'), (61001, 'C61')")

        Dim tipos As String = New Talledex.UAU.Comp.CalculoDeducaoComissaoDetalhado().RetornaTipoParelasProposta(61001)

        ' The test fixes no order for the joined string, so the parts are split on ";" and sorted:
        ' C61 comes before E61.
        Assert.Equal({"C61", "E61"}, tipos.Split(";"c).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub ParametroDeParcelaDeCategoriaVedadaAoContratoNormalDeShoppingERecusado()
        ' A shopping proposal of a normal contract (0) whose installment parameter is of category 1, with no model.
        _banco.Executar("INSERT INTO AtividadeShopping (Cod_atvs, Desc_atvs) VALUES ('A84', 'Loja')")
        ' Location factor of company 84, number 84, matching EmpresaFlc_psh and NumLocal_psh of
        ' the shopping row.
        _banco.Executar("INSERT INTO FatorLocalizacaoCrd (Empresa_flc, Num_flc, Desc_flc) VALUES (84, 84, 'Corredor')")
        _banco.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par, CategParc_par) VALUES ('S84', 'Sinal', 1)")
        Dim shopping As New Talledex.UAU.Repositorio.PropostaShopping
        ' ContratoCto_psh 0 is the normal contract named in the expected message.
        shopping.AddNew(New Talledex.UAU.Repositorio.PropostaShoppingInfo With {.NumProp_psh = 84, .CodAtividade_psh = "A84", .ContratoCto_psh = 0, .NumLocal_psh = 84, .EmpresaFlc_psh = 84})
        Dim parametros As New Talledex.UAU.Repositorio.PropostaLogParc
        ' The parameter's only instalment is of type S84, the category-1 type.
        parametros.AddNew(New Talledex.UAU.Repositorio.PropostaLogParcInfo With {.NumProp_plp = 84, .NumParam_plp = 1, .TipoPar_plp = "S84", .NumParc_plp = 1,
                           .CodTv_plp = "M", .IdxReaj_plp = "0", .DataParc_plp = #2024-01-10#, .DataJuros_plp = #2024-01-10#, .DataReaj_plp = #2024-01-10#})

        Assert.Equal("O parâmetro das parcelas não poderá ser usado porque possui parcelas que não podem ser usadas no tipo de contrato 0 - Normal.",
                     New Talledex.UAU.Comp.GerPropostaVenda().ValidarDadosShoppingProposta(shopping, Nothing, parametros, 5))
    End Sub

    <Fact>
    Public Sub ReativarPropostaConfirmadaCancelaAAtivaQueDisputaAUnidade()
        ' Proposal 85001 (confirmed, 2) is reactivated; 85002, active (1), holds the same unit and is cancelled (4).
        _banco.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Qtde_unid, Vendido_unid) VALUES (85, 'R85', 850, 851, 1, 3)")
        _banco.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (850, 'Casa')")
        ' Tuples are proposal number and Status_pven; both proposals get an item on the same unit
        ' 851 of product 850.
        For Each proposta In {(85001, 2), (85002, 1)}
            _banco.Executar($"INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven, Status_pven) VALUES ({proposta.Item1}, 85, 'R85', {proposta.Item2})")
            _banco.Executar($"INSERT INTO PropostaItens (Empresa_pit, NumProp_pit, Prod_pit, NumPer_pit, Qtde_pit, PrecoProd_pit, Item_pit) VALUES (85, {proposta.Item1}, 850, 851, 1, 1000, '1')")
        Next
        Dim itens As New Talledex.UAU.Repositorio.PropostaItens
        ' Only proposal 85001's item is passed, the one being reactivated.
        itens.AddNew(New Talledex.UAU.Repositorio.PropostaItensInfo With {.Empresa_pit = 85, .NumProp_pit = 85001, .Prod_pit = 850, .NumPer_pit = 851, .Qtde_pit = 1, .PrecoProd_pit = 1000, .Item_pit = "1"})

        ' In Visual Basic a member call on a New expression used as a statement needs Call.
        Call New Talledex.UAU.Comp.GerPropostaVenda().ReativaProposta(New Talledex.UAU.Repositorio.PropostaVendaInfo With {.NumProp_pven = 85001, .Empresa_pven = 85, .Obra_pven = "R85", .Status_pven = 2}, itens, Nothing, "ana")

        ' 85002 goes from active (1) to cancelled (4) because it holds the unit 85001 takes back.
        Assert.Equal(4, CInt(_banco.Consultar("SELECT Status_pven FROM PropostaVenda WHERE NumProp_pven = 85002")))
    End Sub

    <Fact>
    Public Sub CorrecaoDaComissaoParteDaComissaoDosItensDaVenda()
        ' Sale 86 of proposal 8601: one item of 100000 at 5% (commission 5000); the member has 50% of it in one
        ' installment (2500) and 2000 recorded, so the surcharge is 500.
        _banco.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, ValorTot_Ven, Data_Ven) VALUES (86, 'O86', 86, 1, 100000, '2024-01-10')")
        ' One item of 100000 at 5%: the sale's commission is 5000.
        _banco.Executar("INSERT INTO ItensVenda (Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, PrecoProc_Itv, Qtde_Itv, PorcentComissao_itv) VALUES (86, 86, 'O86', 860, 861, 100000, 1, 5)")
        ' Member 862 already has 2000 recorded for commission 1 of sale 86.
        _banco.Executar("INSERT INTO ControleComissao (Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, NumComissao_ctrc, ValComissao_ctrc, Status_ctrc) VALUES (86, 862, 'O86', 86, 1, 2000, 0)")
        ' In these rows only this comment, on key 'VENDAS 86-O86', ties sale 86 to proposal 8601.
        _banco.Executar("INSERT INTO Comentario (NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com, CodGrupo_Com, Empresa_Com, Comentario_Com) VALUES ('VENDAS 86-O86', 'ana', '2024-01-10', 0, 'ana', '', 86, 'Venda gerada da proposta número 8601.')")
        ' Member 862 gets 50% of 5000, i.e. 2500.
        _banco.Executar("INSERT INTO PropostaComissao (NumProp_pcs, Num_pcs, CodPes_pcs, PorcComissao_pcs, ValComissao_pcs, TipoPgto_pcs) VALUES (8601, 1, 862, 50, 2500, 1)")
        _banco.Executar("INSERT INTO PropostaComissaoParcelamento (NumProp_pcp, NumPcs_pcp, NumParcel_pcp, PorcentParcCom_pcp) VALUES (8601, 1, 1, 0)")

        ' The sale number goes in as text.
        Assert.True(New Talledex.UAU.Comp.GerPropostaVenda().CorrigirControleComissao("86").Sucesso)

        ' Surcharge = 2500 due − 2000 recorded = 500.
        Assert.Equal(500D, CDec(_banco.Consultar("SELECT ValAcrescimo_ctrc FROM ControleComissao WHERE Empresa_ctrc = 86 AND CodPes_ctrc = 862")))
    End Sub
End Class
