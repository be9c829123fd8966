' The contract follow-up (043 AcompContratos, AcompanhamentosServicos) is refused once the contract's
' deadline and its grace days have passed, and lists the approved contracts of a list of works: GerContratos of
' 004 on the stand-in.
<Collection("Banco")>
Public Class ContratosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub PrazoVencidoBloqueiaLancamentosSoDepoisDaCarencia()
        Dim fim As String = Date.Today.AddDays(-10).ToString("yyyy-MM-dd")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 901, '{fim}', 5)")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 902, '{fim}', 30)")
        _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, DtFim_cont, CarenciaBloqueioPrazo_cont) VALUES (1, 903, '{fim}', -1)")
        Using contratos As New Talledex.UAU.Comp.GerContratos
            Assert.True(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 901).Sucesso)
            Assert.False(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 902).Sucesso)
            Assert.False(contratos.BloquearLancamentosEmContratosComPrazosVencidos(1, 903).Sucesso)
        End Using
    End Sub

    <Fact>
    Public Sub AcompanhamentosDoContratoSaoOsDoStatusPedidoSemOsMedidos()
        ' The list of the contract follow-up route (043 AcompContratos): the SQL of GerAcompExecContrato run by
        ' MetodosGerais.RetornaDataSet, with the planning item's description from VWDescrItensPl.
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (2, 'Construtora')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (2, 'OC', 'Torre')")
        _banco.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont) VALUES (2, 50, 'OC')")
        _banco.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Descr_itens, Preco_itens) VALUES (2, 50, 1, 'S1', 'Alvenaria', 10)")
        _banco.Executar("INSERT INTO PlanTotal (Empresa_plt, Obra_plt, Prod_plt, Contrato_plt, Item_plt, Serv_plt, Descr_plt) VALUES (2, 'OC', 7, 1, '01', '', 'Fundação')")
        ' 1 and 2 are open (status 0); 3 is measured (status 2).
        For Each acompanhamento In {(1, 0), (2, 0), (3, 2)}
            _banco.Executar($"INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Status_aec, Qtde_aec) VALUES (2, 50, {acompanhamento.Item1}, 1, 'S1', {acompanhamento.Item2}, 2)")
        Next
        _banco.Executar("INSERT INTO AcExeContPl (Empresa_AcPl, Contrato_AcPl, CodAec_AcPl, Prod_AcPl, ContratoPl_AcPl, Item_AcPl) VALUES (2, 50, 1, 7, 1, '01')")

        Using acompanhamentos As New Talledex.UAU.Comp.GerAcompExecContrato
            Dim sql = acompanhamentos.GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(2, "50", "0,2", Nothing, Nothing, "", -1, False, "")
            Dim linhas = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(sql, Nothing, CommandType.Text).Tables(0).Rows.Cast(Of DataRow)()
            Assert.Equal({"1 01 - Fundação 20.00", "2  20.00"}, linhas.OrderBy(Function(r) CInt(r("Cod_aec"))).Select(Function(r) $"{r("Cod_aec")} {r("Item_AcPl")} {CDec(r("ValorTotal")):0.00}"))
        End Using
    End Sub

    <Fact>
    Public Sub AprovadosPorChaveSaoOsDasObrasDaListaEmpresaObra()
        ' 043 AcompContratos/ConsultarContratosAprovadosPorChave: the list "empresa|obra,..." read by fn_ListEmpObr.
        For Each contrato In {(3, 60, "OA", 1), (3, 61, "OB", 1), (3, 62, "OA", 2), (4, 63, "OA", 1), (3, 64, "OC", 1)}
            _banco.Executar($"INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Status_cont) VALUES ({contrato.Item1}, {contrato.Item2}, '{contrato.Item3}', {contrato.Item4})")
        Next
        Using contratos As New Talledex.UAU.Comp.GerContratos
            Dim aprovados = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(contratos.ConsultarContratosAprovadosPorChave("3|OA,3|OB,4|OB"))
            Assert.Equal({60, 61}, aprovados.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Cod_cont"))))
        End Using
    End Sub

    ''' <summary>
    ''' A list of follow-ups of one service saved together (GravarListaDeAcompanhamentoDeExecucaoDeContrato, which 043
    ''' AcompContratos/GravarAcompanhamentoContrato calls with a one-entry list) keeps each entry that fits in its item:
    ''' item 1 of 100 has 40 followed up, and 30 on item 1 with 20 on item 2 are stored as sent.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoQueCabeNoItemNaoEhEspalhadoPelosOutrosItensDoServico()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16200, 'Empresa 16200')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (16200, 'H2A', 'Torre 16200')")
        _banco.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (16200, 16200, 'H2A', '2024-01-01', '2099-12-31', 0, 1)")
        _banco.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (16200, 16200, 1, 'S162', 100, 10), (16200, 16200, 2, 'S162', 100, 10)")
        _banco.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Sequencia_aec, CodItem_aec, Status_aec, Qtde_aec, Porc_aec) VALUES (16200, 16200, 99, 1, 'S162', '', '', 0, 40, 40)")
        Dim lista As New Talledex.UAU.Comp.AcompContrato.Acompanhamentos
        For Each entrada In {(1S, 30.0), (2S, 20.0)}
            lista.AdicionarAcompanhamento(New Talledex.UAU.Comp.AcompContrato.Acompanhamento With {
                .QtdeAcomp_aec = entrada.Item2, .TipoTotalizacao_aec = 1, .Empresa_aec = 16200, .Contrato_aec = 16200, .Item_aec = entrada.Item1,
                .Serv_aec = "S162", .Sequencia_aec = "", .CodItem_aec = "", .Porc_aec = 50, .DtInicio_aec = #3/1/2024#, .DtFim_aec = #3/1/2024#, .Status_aec = 0})
        Next
        Dim casas As New Talledex.UAU.Comp.CasaDecimal With {.Qtde = 2, .Preco = 2, .Total = 2}
        Using acompanhamentos As New Talledex.UAU.Comp.GerAcompExecContrato
            Dim validade = acompanhamentos.GravarListaDeAcompanhamentoDeExecucaoDeContrato(lista, casas, casas, "H2A", #3/1/2024#, False, 16200, "ROOT",
                New Talledex.UAU.Comp.AcompContrato.AcompanhamentosServicosUnidades(), Nothing, False, True)
            Assert.True(validade.AcompValido, validade.MensValidacao)
        End Using
        Dim gravados = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet("SELECT Item_aec, Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 16200 AND Contrato_aec = 16200 AND Cod_aec <> 99 ORDER BY Item_aec, Qtde_aec", Nothing, CommandType.Text).Tables(0).Rows.Cast(Of DataRow)()
        Assert.Equal({"1 30", "2 20"}, gravados.Select(Function(r) $"{r("Item_aec")} {CDbl(r("Qtde_aec"))}"))
    End Sub
    ''' <summary>
    ''' The balance of each planning link of a contract item (ConsultarSaldoVinculoItensContrato, which the payment
    ''' process checks of 043 and 025 filter per link): 500 linked less 120 of SI in a process of the contract and 80
    ''' advanced leaves 300; 100 linked with 150 in processes is overdrawn by 50, and only it is listed when asked
    ''' for the negative balances. SI of a process of another contract does not count.
    ''' </summary>
    <Fact>
    Public Sub SaldoDoVinculoDescontaSiDosProcessosDoContratoEAdiantamentos()
        _banco.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, TipoServMat_Itens) VALUES (5707, 70, 1, 'S57', 0)")
        _banco.Executar("INSERT INTO ItensContSi (Empresa_ItSi, Contrato_ItSi, Item_ItSi, Obra_ItSi, Ins_ItSi, Serv_ItSi, ItemPl_ItSi, Produto_ItSi, ContratoPl_ItSi, Total_ItSi) VALUES " &
                        "(5707, 70, 1, 'O57', 'I1', 'C1', '01', 1, 1, 500), (5707, 70, 1, 'O57', 'I2', 'C1', '01', 1, 1, 100)")
        ' Process 1 is of the contract, process 2 of another one.
        _banco.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, Contrato_Proc) VALUES (5707, 'O57', 1, 70), (5707, 'O57', 2, 71)")
        _banco.Executar("INSERT INTO Itens_Proc (Empresa_item, ObraProc_Item, NumProc_Item, CodInsProc_Item, ItemContProc_Item) VALUES (5707, 'O57', 1, 'S57', 1), (5707, 'O57', 2, 'S57', 1)")
        For Each si In {(1, "I1", 120), (1, "I2", 150), (2, "I1", 90)}
            _banco.Executar($"INSERT INTO ItemProcSI (Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Preco_itsi) VALUES (5707, 'O57', {si.Item1}, 'S57', '01', 1, 1, 'C1', '{si.Item2}', {si.Item3})")
        Next
        _banco.Executar("INSERT INTO AdContSi (Empresa_AdSi, Obra_AdSi, NumProc_AdSi, InsumoProc_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, Comp_AdSi, InsumoPL_AdSi, NumContrato_AdSi, ItemCont_AdSi, Preco_AdSi) VALUES (5707, 'O57', 3, 'S57', '01', 1, 1, 'C1', 'I1', 70, 1, 80)")
        Using contratos As New Talledex.UAU.Comp.GerContratos
            Dim saldos = Function(somenteNegativos As Boolean)
                             Dim vinculos = contratos.ConsultarSaldoVinculoItensContrato(5707, "O57", 70, somenteNegativos)
                             Dim lidos As New List(Of String)
                             While Not vinculos.DefaultView.EOF
                                 lidos.Add($"{vinculos.Ins_ItSi} {CDec(vinculos.GetColumn("Saldo")):0}")
                                 vinculos.MoveNext()
                             End While
                             Return lidos.OrderBy(Function(x) x)
                         End Function
            Assert.Equal({"I1 300", "I2 -50"}, saldos(False))
            Assert.Equal({"I2 -50"}, saldos(True))
        End Using
    End Sub

    ''' <summary>
    ''' The SQL of a follow-up's data (GerarSqlParaConsultarDadosDoAcompanhamento) for follow-up 1 narrowed to the
    ''' structures E1 and E2: the item and the structure E1 it followed up come back.
    ''' </summary>
    <Fact>
    Public Sub DadosDoAcompanhamentoFiltradosPorVariasEstruturas()
        _banco.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont) VALUES (5252, 52, 'O52')")
        _banco.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Descr_itens, Qtde_itens, Preco_itens) VALUES (5252, 52, 1, 'S52', 'Pintura', 10, 5)")
        _banco.Executar("INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Sequencia_est, Serv_est, Tipo_est, CodItem_est, Qtde_est) VALUES (5252, 52, 1, '1', 'S52', 1, 'E1', 5), (5252, 52, 1, '2', 'S52', 1, 'E2', 5)")
        _banco.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Sequencia_aec, CodItem_aec, Status_aec, Qtde_aec, Porc_aec) VALUES (5252, 52, 1, 1, 'S52', '1', 'E1', 0, 2, 40)")
        Using acompanhamentos As New Talledex.UAU.Comp.GerAcompExecContrato
            Dim sql = acompanhamentos.GerarSqlParaConsultarDadosDoAcompanhamento(1, 5252, 52, 1, "", 2, "", 0, "", "", "E1,E2", "", 0, False)
            Dim linhas = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(sql, Nothing, CommandType.Text).Tables(0).Rows.Cast(Of DataRow)()
            Assert.Equal({"I  2.00", "E E1 2.00"}, linhas.Select(Function(r) $"{r("Origem")} {r("CodItem")} {CDec(r("Qtde_AcMed")):0.00}"))
        End Using
    End Sub

    ''' <summary>
    ''' The follow-ups of a contract read once (GerAcompanhamentoContrato.MontarDadosParaAcompanhamentoDoContrato) and
    ''' summed by service (ObterQtdeAcompanhadaDoItemLista): 4 not measured and 6 in measurement 3 make 10, and asked
    ''' for the unmeasured ones only, 4.
    ''' </summary>
    <Fact>
    Public Sub QtdeAcompanhadaSoDosNaoMedidosDeixaOsMedidosDeFora()
        _banco.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Sequencia_aec, CodItem_aec, Status_aec, Qtde_aec, Porc_aec, CodMed_aec, CodGeral_aec) VALUES " &
                        "(5454, 54, 1, 1, 'S54', '', '', 0, 4, 40, NULL, 0), (5454, 54, 2, 1, 'S54', '', '', 2, 6, 60, 3, 0)")
        Dim acompanhamentos As New Talledex.UAU.Comp.GerAcompanhamentoContrato
        acompanhamentos.MontarDadosParaAcompanhamentoDoContrato(5454, 54)
        Dim qtde = Function(apenasNaoMedidas As Boolean) acompanhamentos.ObterQtdeAcompanhadaDoItemLista(5454, 54, "S54", 0, "",
            Talledex.UAU.Comp.GerAcompanhamentoContrato.TipoItemAcompanhamento.Pai, 2, 0, blnApenasNaoMedidas:=apenasNaoMedidas)
        Assert.Equal(10.0, qtde(False))
        Assert.Equal(4.0, qtde(True))
    End Sub

End Class
