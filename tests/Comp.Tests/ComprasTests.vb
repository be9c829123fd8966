<Collection("Banco")>
Public Class ComprasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>GerAlcada.GravarHistoricoAlcada: a history entry saved again under its own key (limit 60001, entry 60002) is altered in place.</summary>
    <Fact>
    Public Sub HistoricoDeAlcadaGravadoDeNovoEAlterado()
        _banco.Executar("SET IDENTITY_INSERT HistAlcada ON; INSERT INTO HistAlcada (NumAlc_halc, Num_halc, Empresa_halc, Login_halc, Tipo_halc, Valor_halc) VALUES (60001, 60002, 32761, 'U60001', 18, 100); SET IDENTITY_INSERT HistAlcada OFF")
        Using alcada As New Talledex.UAU.Comp.GerAlcada
            alcada.GravarHistoricoAlcada(New Talledex.UAU.Repositorio.HistAlcadaInfo With {.NumAlc_halc = 60001, .Num_halc = 60002, .Empresa_halc = 32761, .Login_halc = "U60001", .Tipo_halc = 18, .Valor_halc = 300, .UsrAlt_halc = "U60001", .DtAlt_halc = Date.Today})
        End Using
        Dim linhas As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Num_halc, Valor_halc FROM HistAlcada WHERE Empresa_halc = 32761", _banco.Conexao)
            adaptador.Fill(linhas)
        End Using
        Assert.Equal({"60002 300"}, linhas.Rows.Cast(Of DataRow)().Select(Function(r) $"{r(0)} {Convert.ToDecimal(r(1)):0}"))
    End Sub

    ''' <summary>
    ''' Saving an empty list of a quotation's instalments (GerCotacao.GravarParcelasDaCotacao, both forms, which no route
    ''' of the API reaches) is refused with a message and closes the transaction it opened: after each form, a prospect
    ''' deleted next on the same thread is gone for another connection.
    ''' </summary>
    <Fact>
    Public Sub ParcelasDaCotacaoVaziasRecusadasNaoDeixamATransacaoAberta()
        _banco.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt) VALUES (23891, 'Prospect 23891', 0), (18200, 'Prospect 18200', 0)")
        Dim cotacao As New Talledex.UAU.Comp.GerCotacao()
        Dim vazia = New Talledex.UAU.Repositorio.Parcela_cotInfo() {}
        ' Each form gets its own deletion: a rollback at any depth closes the whole transaction, so the second form's
        ' rollback would hide a transaction the first form left open.
        Dim restantesAposExcluir = Function(prospect As Integer)
                                       Call New Talledex.UAU.Comp.GerProspect().ExcluirProspect(prospect)
                                       Return CInt(_banco.Consultar($"SELECT COUNT(*) FROM Prospect WHERE Num_ppt = {prospect}"))
                                   End Function
        Try
            Dim agrupada = cotacao.GravarParcelasDaCotacao(vazia, False, 30, "ANA")
            Assert.False(agrupada.Sucesso)
            Assert.Equal(0, restantesAposExcluir(23891))

            Dim porEntrega = cotacao.GravarParcelasDaCotacao(vazia, "ANA", 10, 30)
            Assert.False(porEntrega.Sucesso)
            Assert.Contains("A Lista de parcelas está vazia", porEntrega.Mensagem)
            Assert.Equal(0, restantesAposExcluir(18200))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>
    ''' GerRequisicaoEstoque.GravarRequisicaoEstoque (no built route of the API reaches it: the controller over the mobile
    ''' integration that calls it is not compiled): with the setting WObrigPessMat on for the company and work, a stock
    ''' requisition saved with no person responsible is refused with the message asking for one, and nothing is written.
    ''' </summary>
    <Fact>
    Public Sub RequisicaoDeEstoqueSemResponsavelRecusadaQuandoObrigatorio()
        _banco.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('Emp18800ObrR1880', 'WObrigPessMat', '1')")
        Dim requisicao As New Talledex.UAU.Repositorio.RequisicaoEstoqueMobInfo With {.NumReqEst_rest = 18800, .EmpresaReqEst_rest = 18800, .ObraReqEst_rest = "R1880",
            .MesReqEst_rest = New Date(2024, 6, 1), .UsrCadReqEst_rest = "ANA", .DataCadReqEst_rest = New Date(2024, 6, 3)}

        Dim resultado = New Talledex.UAU.Comp.GerRequisicaoEstoque().GravarRequisicaoEstoque(requisicao, "ANA", False)

        Assert.False(resultado.Sucesso)
        Assert.Equal("É obrigatório informar o responsável pela requisição.", resultado.Mensagem)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM RequisicaoEstoqueMob WHERE EmpresaReqEst_rest = 18800")))
    End Sub

    ''' <summary>
    ''' GerProcessoPagamento.EmitirParcela (a debit confirmation no route of the API reaches) refuses a payroll-type (18)
    ''' instalment of company 24950 that no payroll calculation generated, as the approval check of the same process does.
    ''' </summary>
    <Fact>
    Public Sub EmissaoDeParcelaDaFolhaSemCalculoERecusada()
        _banco.Executar("INSERT INTO Dados_Proc (Empresa_proc, Num_Proc, Obra_Proc, CodForn_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (24950, 1, '24950', 24951, 18, 0)")
        _banco.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ConfEmissao_Proc, TipoChq_Proc, BanContParc_Proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, DtPagParc_Proc) " &
                        "VALUES (24950, '24950', 1, 1, 1, 1, 'Débito C/C', 1, 100, 0, 0, '2024-06-10')")

        Dim resposta = New Talledex.UAU.Comp.GerProcessoPagamento().EmitirParcela(24950, "24950", 1, 1, "ANA", "", New Talledex.UAU.Repositorio.BancoContaUsuarios())

        Assert.Contains("Não foi possível realizar a confirmação do processo: 1, da Empresa: 24950 Obra: 24950, pois o mesmo é do tipo 18 - Folha de pagamento", resposta)
    End Sub

    ''' <summary>
    ''' A delivery item deleted by its full key is gone, and the item of another delivery stays.
    ''' </summary>
    <Fact>
    Public Sub ItemDeEntregaExcluidoPelaChaveSai()
        _banco.Executar("INSERT INTO ItensEntrega (Empresa_ItensEnt, NumCot_ItensEnt, CondPag_ItensEnt, CodIns_ItensEnt, CodForn_ItensEnt, NumEnt_ItensEnt, Qtde_ItensEnt) VALUES " &
                        "(32740, 74001, 1, 'INS7401', 74001, 1, 5), (32740, 74001, 1, 'INS7401', 74001, 2, 3)")

        Assert.True(New Talledex.UAU.Comp.GerItensEntrega().DeletaItensEntregaPorChave(32740, 74001, 1, 74001, 1, "INS7401"))

        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM ItensEntrega WHERE Empresa_ItensEnt = 32740 AND NumEnt_ItensEnt = 1")))
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM ItensEntrega WHERE Empresa_ItensEnt = 32740 AND NumEnt_ItensEnt = 2")))
    End Sub

    ''' <summary>
    ''' Two pending material items of one work come back as one row for that work, with their count and total.
    ''' </summary>
    <Fact>
    Public Sub ItensPendentesContadosPorEmpresaEObra()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (32741, 'Empresa 74100')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32741, 'P7410', 'Obra 74100')")
        _banco.Executar("INSERT INTO Pedidos (Empresa_ped, Obra_ped, Cod_ped, Tipo_ped) VALUES (32741, 'P7410', 74100, 8)")
        _banco.Executar("INSERT INTO ItensCot_temp (Empresa_temp, Obra_temp, NumPedido_temp, Insumo_temp, ItemPed_Temp, Cotacao_temp, Excluido_temp, Estagio_temp, Cotada_temp, QtdeCot_temp, PrecoOrc_temp) VALUES " &
                        "(32741, 'P7410', 74100, 'I7410', 1, 0, 0, 6, 2, 2, 10), (32741, 'P7410', 74100, 'I7411', 2, 0, 0, 7, 2, 1, 5.5)")

        Dim itens = New Talledex.UAU.Comp.GerItensPedidos().ContarItensPedidosPendentesAgrupadoPorEmpresaObra("32741|P7410", "", "")

        Assert.Equal(1, itens.RowCount)
        Assert.Equal(2, CInt(itens.GetColumn("QuantidadeTotal")))
        Assert.Equal(25.5D, Convert.ToDecimal(itens.GetColumn("Total")))
    End Sub

    ''' <summary>
    ''' GerSaida.ExcluirItensRequisicaoZerada deletes the zero-quantity items of the process and input only on the
    ''' requisitions of the given work: the same process number on another work of the company keeps its item.
    ''' </summary>
    <Fact>
    Public Sub ItensZeradosDaRequisicaoExcluidosSoNaObraDada()
        _banco.Executar("INSERT INTO Requisicoes (Empresa_req, NumRequisicao_req, Obra_req, Tipo_req) VALUES (32760, 76001, 'A7600', 0), (32760, 76002, 'B7600', 0)")
        _banco.Executar("INSERT INTO ItensRequisicoes (Empresa_ireq, NumRequisicao_ireq, NumItem_ireq, Ins_ireq, NumProc_ireq, Qtde_ireq, NumEst_ireq) VALUES " &
                        "(32760, 76001, 1, 'I7600', 7, 0, 1), (32760, 76002, 1, 'I7600', 7, 0, 2)")

        Assert.True(New Talledex.UAU.Comp.GerSaida().ExcluirItensRequisicaoZerada(32760, "A7600", 7, "I7600"))

        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM ItensRequisicoes WHERE Empresa_ireq = 32760 AND NumRequisicao_ireq = 76001")))
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM ItensRequisicoes WHERE Empresa_ireq = 32760 AND NumRequisicao_ireq = 76002")))
    End Sub

    ''' <summary>
    ''' GerSiAprovada.TransferirItensContSi with no contract item given: 800 over items of 500 and 400 takes 500 from
    ''' the first and only the remaining 300 from the second, and the destination gets exactly 800.
    ''' </summary>
    <Fact>
    Public Sub TransferenciaEntreItensDoContratoMoveSoORestanteNoSegundoItem()
        _banco.Executar("INSERT INTO ItensContSi (Empresa_ItSi, Contrato_ItSi, Item_ItSi, Obra_ItSi, Ins_ItSi, Serv_ItSi, ItemPl_ItSi, Produto_ItSi, ContratoPl_ItSi, Porc_ItSi, Total_ItSi) VALUES " &
                        "(32762, 7620, 1, 'C7620', 'I7620', 'S7620', '01', 1, 1, 0, 500), (32762, 7620, 2, 'C7620', 'I7620', 'S7620', '01', 1, 1, 0, 400)")
        Dim origem As New Talledex.UAU.Repositorio.ItemProcSIInfo With {.Empresa_itsi = 32762, .Obra_itsi = "C7620", .Prod_itsi = 1, .Contrato_itsi = 1,
                                                                        .Item_itsi = "01", .Comp_itsi = "S7620", .InsumoPL_itsi = "I7620"}
        Dim destino As New Talledex.UAU.Repositorio.SiPendInfo With {.Empresa_si = 32762, .Obra_si = "C7620", .Prod_si = 1, .Contrato_si = 1,
                                                                     .Item_si = "01", .Comp_si = "S7620", .Ins_si = "I7621"}

        Using siAprovada As New Talledex.UAU.Comp.GerSiAprovada
            siAprovada.TransferirItensContSi(origem, destino, 7620, 800)
        End Using

        Dim linhas As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Ins_ItSi, Item_ItSi, Total_ItSi FROM ItensContSi WHERE Empresa_ItSi = 32762 ORDER BY Ins_ItSi, Item_ItSi", _banco.Conexao)
            adaptador.Fill(linhas)
        End Using
        Assert.Equal({"I7620 1 0", "I7620 2 100", "I7621 1 500", "I7621 2 300"},
                     linhas.Rows.Cast(Of DataRow)().Select(Function(r) $"{r(0)} {r(1)} {Convert.ToDecimal(r(2)):0}"))
    End Sub

    ''' <summary>
    ''' GerItensSimuladosConf.MontarDadosReaproveitamentoQtdeDescartada: the discarded quantities of two orders of one
    ''' work under the same purchase order go to one new order for that work, which takes both items; the new
    ''' orders' items are matched by company and work, so a second order would take both items again.
    ''' </summary>
    <Fact>
    Public Sub QuantidadeDescartadaDeDoisPedidosDaObraVaiParaUmSoPedidoNovo()
        _banco.Executar("INSERT INTO Pedidos (Empresa_ped, Obra_ped, Cod_ped, Tipo_ped, CasaDecQtde_Ped, CasaDecPreco_Ped) VALUES (32742, 'R7630', 76301, 0, 2, 2), (32742, 'R7630', 76302, 0, 2, 2)")
        _banco.Executar("INSERT INTO ItensCot_temp (Empresa_temp, Obra_temp, NumPedido_temp, Insumo_temp, ItemPed_Temp, Cotacao_temp, Excluido_temp, Estagio_temp, Qtde_temp, QtdeCot_temp) VALUES " &
                        "(32742, 'R7630', 76301, 'I7630', 1, 7630, 0, 3, 10.0, 10.0), (32742, 'R7630', 76302, 'I7630', 1, 7630, 0, 3, 10.0, 10.0)")
        _banco.Executar("INSERT INTO ItensSimuladosConf (Empresa_Simc, Obra_Simc, Cotacao_simc, CodIns_Simc, CodForn_Simc, NumSimu_Simc, Condicao_Simc, QtdeSimu_Simc, Aprovado_Simc) VALUES (32742, 'R7630', 7630, 'I7630', 7630, 1, 1, 20.0, 2)")
        _banco.Executar("INSERT INTO OrdemCompra (Empresa_Ocp, Obra_Ocp, NumeroOC_Ocp, NumCot_Ocp, CodForn_Ocp, Origem_Ocp) VALUES (32742, 'R7630', 7631, 7630, 7630, 0)")

        Dim compras = New Talledex.UAU.Comp.GerItensSimuladosConf().MontarDadosReaproveitamentoQtdeDescartada(32742, "R7630", 7630, 7631)

        Assert.Equal(2, compras.listItensPedidos.Count)
        Assert.Equal({"32742 R7630"}, compras.listPedidos.Select(Function(p) $"{p.Empresa_ped} {p.Obra_ped}"))
    End Sub

    ''' <summary>
    ''' GerItensSimuladosConf.ReaproveitarQuantidadePedidoDeServicoDescartadaENaoCotada: a service order item of the
    ''' discarded list goes through the reuse of the not-quoted quantity and then through the reuse of the discarded
    ''' quantity, whose answer (here, that the quotation has no item left to reuse) is in the message.
    ''' </summary>
    <Fact>
    Public Sub ItemDeServicoDescartadoPassaTambemPeloReaproveitamentoDaQuantidadeDescartada()
        Dim conf As New Talledex.UAU.Comp.GerItensSimuladosConf()
        conf.AddListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado(New Talledex.UAU.Repositorio.ItensCotServ_tempInfo With {
            .Empresa_ServTemp = 32743, .Obra_ServTemp = "R7640", .NumPedido_ServTemp = 76401, .Serv_ServTemp = "S7640", .Cotacao_ServTemp = 7640,
            .NumAditivo_ServTemp = 0, .QuemAlt_ServTemp = "ANA", .Qtde_ServTemp = 5})

        Dim resultado = conf.ReaproveitarQuantidadePedidoDeServicoDescartadaENaoCotada()

        Assert.Contains("Não existe itens de pedido para reaproveitamento da compra:", resultado.Mensagem)
    End Sub

    ''' <summary>
    ''' GerParcela_cot.RetornarDadosParcelaAGerar (no route of the API reaches it) called for delivery 1 and then for
    ''' delivery 2 on the same instance: the second call returns only delivery 2's instalment.
    ''' </summary>
    <Fact>
    Public Sub ParcelasAGerarDaSegundaEntregaSemAsDaChamadaAnterior()
        Dim parcelas As New Talledex.UAU.Comp.XArrayNet
        parcelas.ReDim(0, 1, 0, 52)
        For linha = 0 To 1
            parcelas(linha, 1) = 31241
            parcelas(linha, 2) = "P3124"
            parcelas(linha, 4) = 100 * (linha + 1)
            parcelas(linha, 5) = #2024-05-10#
            parcelas(linha, 49) = linha + 1
            parcelas(linha, 50) = 1
            parcelas(linha, 51) = 0
            parcelas(linha, 52) = "Não"
        Next
        Dim cotacao As New Talledex.UAU.Comp.GerParcela_cot
        cotacao.RetornarDadosParcelaAGerar(parcelas, 1)

        Dim segunda = cotacao.RetornarDadosParcelaAGerar(parcelas, 2)

        Assert.Equal({"2 200"}, segunda.Select(Function(p) $"{p.entrega} {p.valorParcela}"))
    End Sub

    ''' <summary>
    ''' GerPedidos.CalcularQuantidadeSiNecessariaTotalPedidos (the plan check of an order's items behind the route
    ''' PedidoCompra/ValidarPlanejamentoDisponivelQuantidade): two links of an order item to one supply and month in two
    ''' services, 2 and 6, are two groups, and each gets its own service's total and the whole share, 100.
    ''' </summary>
    <Fact>
    Public Sub VinculosDeServicosDiferentesFicamComOTotalDoProprioServico()
        Dim vinculo = Function(servico As String, quantidade As Decimal) New Talledex.UAU.Comp.SiPendente.VinculoSiPedido With {
            .MesSi = #2024-05-01#, .InsumoSi = "I3125", .ServicoSi = servico, .ItemSi = "01", .ProdutoSi = 1, .ContratoSi = 1,
            .InsumoItemPedido = "I3125", .QuantidadeSiNecessariaItemPedido = quantidade}
        Dim vinculos As New List(Of Talledex.UAU.Comp.SiPendente.VinculoSiPedido) From {vinculo("S1", 2), vinculo("S2", 6)}

        Call New Talledex.UAU.Comp.GerPedidos().CalcularQuantidadeSiNecessariaTotalPedidos(31250, "P3125", vinculos, False)

        Assert.Equal({"S1 2 100", "S2 6 100"}, vinculos.Select(Function(v) $"{v.ServicoSi} {v.QuantidadeSiNecessariaTotalPedidos:0} {v.PercentualQuantidadeSiNecessariaItemPedido:0}"))
    End Sub

    ''' <summary>
    ''' GerProcessoPagamento.AtualizarCodigoBarrasNoProcessoPgto for all instalments (the barcode update behind the route
    ''' AcompanharEntrega/AcompanharPreEntrega) of a process with no open instalment, a paid account, reports it and succeeds.
    ''' </summary>
    <Fact>
    Public Sub CodigoDeBarrasDeProcessoSemParcelaEmAbertoEContaPaga()
        Dim resultado = New Talledex.UAU.Comp.GerProcessoPagamento().AtualizarCodigoBarrasNoProcessoPgto(12682, "12682", 1, "34191790010104351004791020150008291070026000")

        Assert.True(resultado.Sucesso)
        Assert.Equal("O processo selecionado é uma conta paga. Não atualiza código de barras.", resultado.Mensagem)
    End Sub

    ''' <summary>
    ''' GerProcessoPagamento.EmitirParcela (behind the route ProcessoPagamento/EmissaoPagamento) of a debit instalment of
    ''' payment type 01 at bank 341 with a new beneficiary checks the beneficiary: a block on issuing payments linked to
    ''' person 12684 refuses the emission, though the supplier has none.
    ''' </summary>
    <Fact>
    Public Sub EmissaoParaNovoBeneficiarioComRestricaoERecusada()
        _banco.Executar("INSERT INTO OcorrenciaRestricao (Num_ocr, Descr_ocr, AtInat_ocr) SELECT 9, 'Bloqueia emissao', 0 WHERE NOT EXISTS (SELECT 1 FROM OcorrenciaRestricao WHERE Num_ocr = 9)")
        _banco.Executar("INSERT INTO Ocorrencia (Num_oco, Descr_oco, AtInat_oco) VALUES (12683, 'Divida 12683', 0)")
        _banco.Executar("INSERT INTO OcorrenciaRestVinc (NumOco_orv, NumOcr_orv) VALUES (12683, 9)")
        _banco.Executar("INSERT INTO OcorrenciaVinculo (Num_ocv, NumDoc_ocv, Status_ocv, NumOco_ocv) VALUES (1, 'PESSOAS 12684', 0, 12683)")
        _banco.Executar("INSERT INTO Dados_Proc (Empresa_proc, Num_Proc, Obra_Proc, CodForn_Proc, TipoDoc_Proc, Contrato_Proc) VALUES (12683, 1, '12683', 12683, 1, 0)")
        _banco.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, StatusParc_proc, ConfEmissao_Proc, TipoChq_Proc, BanContParc_Proc, Conta_Proc, TipopagParc_proc, CodPesNovoBeneficiario_proc, ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, DtPagParc_Proc) " &
                        "VALUES (12683, '12683', 1, 1, 1, 1, 'Débito C/C', 341, '1268', '01', 12684, 100, 0, 0, '2024-06-10')")

        Dim resposta = New Talledex.UAU.Comp.GerProcessoPagamento().EmitirParcela(12683, "12683", 1, 1, "ANA", "", New Talledex.UAU.Repositorio.BancoContaUsuarios())

        Assert.Contains("Vinculo do registro: PESSOAS 12684", resposta)
    End Sub
End Class
