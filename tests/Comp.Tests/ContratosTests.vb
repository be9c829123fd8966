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
End Class
